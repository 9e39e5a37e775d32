' Writes the tables of DBDataSet into one scratch file, TempFile.txt under Mypath, in the layout
' chosen by ext: tab-separated text for txt and pdf, comma-separated text for csv, HTML for htm,
' WordprocessingML run fragments for doc, spreadsheet row XML for xls and a JSON object for jso.
' PrepareTextFile walks only the tables that have no parent relation and writes one line per row.
' It then hands each row to WriteChildRows so that related child rows follow it. Header rows come
' either once from the visible columns of every table or once per root table, depending on the
' Glob settings. The fields Mypath, HTMLtype and DBDataSet must be set before the call.
Imports System.Xml
Imports System.Text
Imports System.Text.RegularExpressions

Namespace RenmeVex
Partial Public Class frmConvert
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the path of the written file. Each call first removes the previous TempFile.txt, so
    ''' the file holds only this call's output.
    ''' </summary>
    Private Function PrepareTextFile(ext As String) As String
        ' TempPath is assigned only after the closing text is written. If a write throws, the
        ' inner Catch swallows it and the function returns Nothing. If the writer cannot be
        ' created, the function returns an empty string.
        Dim TempPath As String
        Dim Temp As String = ""
        Try
            ' A missing file makes Kill throw. That is ignored because the StreamWriter below
            ' creates the file in either case.
            Try
                Kill(Mypath + "\TempFile.txt")
            Catch ex As Exception

            End Try

            ' The writer is declared outside the inner Try so that the Finally block can close it
            ' whether the export succeeds or fails.
            Dim objWriter As New System.IO.StreamWriter(Mypath + "\TempFile.txt")
            Try
                If ext = "htm" Then
                    objWriter.WriteLine("<HTML><HEAD>")
                    objWriter.WriteLine("<!-- Created with " + Glob.MsgTitle + " -->")
                    ' HTMLtype 1 selects a div-based layout that the CSS below styles as a table.
                    ' Any other value writes a classic TABLE element. The same choice is repeated
                    ' for every row, every cell and the closing tags, so both branches must stay
                    ' in step.
                    If HTMLtype = 1 Then
                        objWriter.WriteLine("<style>")
                        objWriter.WriteLine(".divTable {")
                        objWriter.WriteLine("  display: table;")
                        objWriter.WriteLine("  table-layout: flex;")
                        objWriter.WriteLine("}")
                        objWriter.WriteLine(".divTableBody {")
                        objWriter.WriteLine("  display: table-row-group;")
                        objWriter.WriteLine("}")
                        objWriter.WriteLine(".divRow {")
                        objWriter.WriteLine("  display: table;")
                        objWriter.WriteLine("  table-layout: fixed;")
                        objWriter.WriteLine("  width:100%;")
                        objWriter.WriteLine("  height:10px;")
                        objWriter.WriteLine("}")
                        objWriter.WriteLine(".divCell {")
                        objWriter.WriteLine("  display: table-cell;")
                        objWriter.WriteLine("  border: 1px solid #999999;")
                        objWriter.WriteLine("  padding: 3px 10px;")
                        objWriter.WriteLine("}")
                        objWriter.WriteLine("</style>")
                        objWriter.WriteLine("</HEAD>")
                        objWriter.WriteLine("<BODY>")
                        objWriter.WriteLine("<div class=""divTable"">")
                        objWriter.WriteLine("<div class=""divTableBody"">")
                    Else
                        objWriter.WriteLine(
                            "<META http-equiv=Content-Type content=""text/html; charset=utf-8"">")
                        objWriter.WriteLine(
                            "<META content=""MSHTML 6.00.2800.1479"" name=GENERATOR></HEAD>")
                        objWriter.WriteLine("<BODY bgColor=#ffffff>")
                        objWriter.WriteLine(
                            "<TABLE cellSpacing=0 cellPadding=0 width=""100%"" align=BLEEDLEFT border=0>")
                    End If
                End If

                ' This is the 1-based position of the top-level table being written, compared with
                ' nRootTables to place the JSON commas.
                Dim cTable As Integer = 1

                Dim nRootTables As Integer = 0
                Dim cont As Integer
                Dim firsttime As Boolean = True

                ' With both settings on, a single header row is built from the visible columns of
                ' all tables, root and child alike, in dataset order. firsttime is shared across
                ' tables, so only the very first column gets no separator. For example, tables
                ' with columns A, B and C give "A<tab>B<tab>C" for txt.
                If Glob.ShowConvertFields And Glob.ShowConvertFieldsFirstRow Then
                    cont = 0

                    For Each MyTable As DataTable In DBDataSet.Tables
                        For Each col As DataColumn In MyTable.Columns
                            If col.ColumnMapping <> MappingType.Hidden Then
                                Select Case ext
                                    Case "txt", "pdf"
                                        Temp += IIf(firsttime, "", vbTab) + col.ColumnName
                                    Case "csv"
                                        Temp += IIf(firsttime, "", ",") + col.ColumnName
                                    Case "htm"
                                        If HTMLtype = 1 Then
                                            Temp += "<div class=""divCell""><B>" + col.ColumnName + "</B></div>"
                                        Else
                                            Temp += "<TD><B>" + col.ColumnName + "</B></TD>"
                                        End If
                                        Temp += vbCrLf
                                    Case "doc"
                                        ' For doc, the first column replaces Temp with bold
                                        ' paragraph properties, and each later column adds a tab
                                        ' run before its bold text.
                                        If firsttime Then Temp = "<w:pPr><w:rPr><w:b /></w:rPr></w:pPr>"
                                        ' XmlConvert.EncodeName escapes characters that are not
                                        ' allowed in an XML name, so "Order Date" is written as
                                        ' "Order_x0020_Date".
                                        Temp += "<w:r w:rsidRPr='00B1463D'><w:rPr><w:b /></w:rPr>" + IIf(firsttime, "", "<w:tab />") +
                                                "<w:t>" +
                                                Replace(XmlConvert.EncodeName(col.ColumnName), "&", "&amp;") + "</w:t></w:r>"
                                    Case "xls"
                                        ' For xls, the first column opens the row element, and
                                        ' each column becomes an inline string cell.
                                        If firsttime Then Temp = "<row x14ac:dyDescent=""0.25"" spans=""1:3"">"
                                        Temp += "<c t=""str""><v>" +
                                                Replace(XmlConvert.EncodeName(col.ColumnName), "&", "&amp;") +
                                                "</v></c>"
                                End Select
                                firsttime = False
                            End If
                        Next
                    Next
                    ' htm cells are wrapped in one row element here, while the other formats
                    ' already carry their own delimiters.
                    If Trim(Temp) <> "" Then
                        If ext = "htm" Then
                            Temp = (IIf(HTMLtype = 1, "<div class=""divRow"">", "<TR>") + vbCrLf + Temp) +
                                   IIf(HTMLtype = 1, "</div>", "</TR>") + vbCrLf
                        End If
                        objWriter.WriteLine(Temp)
                        Temp = ""
                    End If
                    ' doc closes the header paragraph and opens the next one, and xls closes the
                    ' header row. Both happen even when Temp was blank.
                    If ext = "doc" Then
                        objWriter.WriteLine("</w:p><w:p w:rsidR='00B1463D' w:rsidRDefault='00B1463D'>")
                    End If
                    If ext = "xls" Then
                        objWriter.WriteLine("</row>")
                    End If
                End If
                ' The root key is the open document's name without its extension, so
                ' "orders.xml" gives "orders".
                If ext = "jso" Then
                    ' JSON output opens the outer object, and each root table later becomes one
                    ' array property inside it.
                    objWriter.WriteLine("{" + vbCrLf + "  """ +
                                        JsonText(IO.Path.GetFileNameWithoutExtension(DBDataSet.DataSetName)) + """: {")
                End If

                ' This counts the top-level tables so the last JSON array can be written without a
                ' trailing comma (cTable < nRootTables).
                For Each MyTable As DataTable In DBDataSet.Tables
                    If MyTable.ParentRelations.Count = 0 Then
                        nRootTables += 1
                    End If
                Next

                For Each MyTable As DataTable In DBDataSet.Tables
                    ' Only tables without a parent relation are walked here. Rows of child tables
                    ' appear only through WriteChildRows under their parent row.
                    If MyTable.ParentRelations.Count = 0 Then
                        firsttime = True
                        ' Without FirstRow, each root table gets its own header row before its
                        ' data, and child tables get none here.
                        If Glob.ShowConvertFields And Not Glob.ShowConvertFieldsFirstRow Then
                            ' For htm, the row tag is opened before the cells and closed after the
                            ' write. The shared header does this differently, wrapping the
                            ' finished text instead.
                            If ext = "htm" Then Temp += IIf(HTMLtype = 1, "<div class=""divRow"">", "<TR>") + vbCrLf
                            For Each col As DataColumn In MyTable.Columns
                                If col.ColumnMapping <> MappingType.Hidden Then
                                    Select Case ext
                                        Case "txt", "pdf"
                                            Temp += IIf(firsttime, "", vbTab) + col.ColumnName
                                        Case "csv"
                                            Temp += IIf(firsttime, "", ",") + col.ColumnName
                                        Case "htm"
                                            If HTMLtype = 1 Then
                                                Temp += "<div class=""divCell""><B>" + col.ColumnName + "</B></div>"
                                            Else
                                                Temp += "<TD><B>" + col.ColumnName + "</B></TD>"
                                            End If
                                        Case "doc"
                                            If firsttime Then Temp = "<w:pPr><w:rPr><w:b /></w:rPr></w:pPr>"
                                            Temp += "<w:r w:rsidRPr='00B1463D'><w:rPr><w:b /></w:rPr>" +
                                                    IIf(firsttime, "", "<w:tab />") + "<w:t>" +
                                                    Replace(XmlConvert.EncodeName(col.ColumnName), "&", "&amp;") + "</w:t></w:r>"
                                        Case "xls"
                                            If firsttime Then Temp = "<row x14ac:dyDescent=""0.25"" spans=""1:3"">"
                                            Temp += "<c t=""str""><v>" +
                                                    Replace(XmlConvert.EncodeName(col.ColumnName), "&", "&amp;") +
                                                    "</v></c>"
                                    End Select
                                    firsttime = False
                                End If
                            Next
                            If Trim(Temp) <> "" Then objWriter.WriteLine(Temp)
                            Temp = ""
                            If ext = "htm" Then objWriter.WriteLine(IIf(HTMLtype = 1, "</div>", "</TR>"))
                            If ext = "doc" Then
                                objWriter.WriteLine("</w:p><w:p w:rsidR='00B1463D' w:rsidRDefault='00B1463D'>")
                            End If
                            If ext = "xls" Then objWriter.WriteLine("</row>")
                        End If
                        ' Each root table becomes a JSON array named after the table.
                        If ext = "jso" Then objWriter.WriteLine("    """ + JsonText(MyTable.TableName) + """: [")

                        Dim fFlag As Boolean = False
                        ' cRow is the 1-based row position. With 3 rows, rows 1 and 2 get a comma
                        ' after their closing brace and row 3 gets none.
                        Dim cRow As Integer = 1
                        ' The last visible column ends a row with no separator after it.
                        Dim lastCol As DataColumn = Nothing
                        ' If column A is visible and column B is hidden, lastCol is A, so A takes
                        ' no separator even though B follows it in the collection. With no visible
                        ' columns, lastCol stays Nothing.
                        For Each col As DataColumn In MyTable.Columns
                            If col.ColumnMapping <> MappingType.Hidden Then lastCol = col
                        Next
                        For Each dr As DataRow In MyTable.Rows
                            ' JSON rows start with an opening brace, and the other formats start
                            ' empty. firsttime restarts for each row so that doc and xls know
                            ' where the row begins.
                            Temp = IIf(ext = "jso", "    {" + vbCrLf, "")
                            firsttime = True
                            For Each col As DataColumn In MyTable.Columns
                                If col.ColumnMapping <> MappingType.Hidden Then
                                    fFlag = True

                                    ' SaveStr is escaped for XML first. The & is replaced before
                                    ' the other entities so that their own ampersands are not
                                    ' doubled. This cleaned text is used only by the doc and xls
                                    ' cases, while the other formats format the raw value
                                    ' themselves.
                                    Dim SaveStr As String = dr.Item(col).ToString()
                                    SaveStr = Replace(SaveStr, "&", "&amp;")
                                    SaveStr = Replace(SaveStr, Chr(34), "&quot;")
                                    SaveStr = Replace(SaveStr, "<", "&lt;")
                                    SaveStr = Replace(SaveStr, ">", "&gt;")

                                    SaveStr = Replace(SaveStr, "æ", "a")
                                    SaveStr = Replace(SaveStr, "Æ", "A")

                                    ' Apostrophes become double quotes after quote escaping, so
                                    ' they stay as literal quote characters rather than &quot;.
                                    Dim ansiStr As String = Replace(SaveStr, "'", Chr(34))

                                    Dim Clean As String
                                    ' Chr(146) becomes a quote. A Chr(160) followed by a carriage
                                    ' return is dropped, and so is a carriage return followed by
                                    ' Chr(7). Any remaining Chr(7) becomes a line feed. Chr(8),
                                    ' Chr(28) and Chr(29) are removed.
                                    Clean = Replace(ansiStr, Chr(146), Chr(34))
                                    Clean = Replace(Clean, Chr(160) + vbCr, "")
                                    Clean = Replace(Clean, vbCr + Chr(7), "")
                                    Clean = Replace(Clean, Chr(7), vbLf)
                                    Clean = Replace(Clean, Chr(8), "")
                                    Clean = Replace(Clean, Chr(25) + " ", Chr(34))
                                    Clean = Replace(Clean, Chr(28), "")
                                    Clean = Replace(Clean, Chr(29), "")
                                    ' Canonical decomposition splits an accented letter into its
                                    ' base letter and combining marks, and the regex removes the
                                    ' \p{Mn} marks, so "é" becomes "e". A failure leaves the text
                                    ' as far as it got.
                                    If Clean <> String.Empty Then
                                        Try
                                            Clean = Clean.Normalize(NormalizationForm.FormD)
                                            Clean = Regex.Replace(Clean, "\p{Mn}", "")
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    Select Case ext
                                        ' Plain text writes the raw value with tabs between
                                        ' columns and no escaping.
                                        Case "txt", "pdf"
                                            Temp += dr.Item(col).ToString +
                                                    IIf(col Is lastCol, "", vbTab)
                                        ' Each field is written as a string property with a
                                        ' trimmed value, and both name and value pass through
                                        ' JsonText. Every field except the last visible one ends
                                        ' with a comma and a line break.
                                        Case "jso"
                                            Temp += "      """ + JsonText(col.ColumnName) + """" + ": " + """" +
                                                    JsonText(dr.Item(col).ToString().Trim()) + """" +
                                                    IIf(col Is lastCol, "", "," + vbCrLf)
                                        ' Commas inside a value become periods so that the value
                                        ' cannot split into extra columns. For example, "1,5" is
                                        ' written as "1.5".
                                        Case "csv"
                                            Temp += Replace(dr.Item(col).ToString, ",", ".") +
                                                    IIf(col Is lastCol, "", ",")
                                        ' Angle brackets become "|" and quotes become &quot;, so
                                        ' "a<b" shows as "a|b".
                                        Case "htm"
                                            If HTMLtype = 1 Then
                                                Temp += "<div class=""divCell"">" +
                                                        Replace(Replace(Replace(dr.Item(col).ToString, ">", "|"), "<",
                                                                        "|"), Chr(34), "&quot;") + "</div>"
                                            Else
                                                Temp += "<TD>" +
                                                        Replace(Replace(Replace(dr.Item(col).ToString, ">", "|"), "<",
                                                                        "|"), Chr(34), "&quot;") + "</TD>"
                                            End If
                                        ' doc separates columns with a tab run, and xls opens the
                                        ' row element at the first visible column. Both use the
                                        ' cleaned text.
                                        Case "doc"
                                            Temp += "<w:r>" + IIf(firsttime, "", "<w:tab />") + "<w:t>" + Clean +
                                                    "</w:t></w:r>"
                                            firsttime = False
                                        Case "xls"
                                            If firsttime Then Temp += "<row x14ac:dyDescent=""0.25"" spans=""1:3"">"
                                            Temp += "<c t=""str""><v>" + Clean + "</v></c>"
                                            firsttime = False
                                    End Select

                                End If
                            Next
                            ' When the table has child relations, a comma is appended so that the
                            ' nested content WriteChildRows adds follows the row's fields. If the
                            ' text already ends with a comma, the last two characters are cut
                            ' instead.
                            If ext = "jso" And MyTable.ChildRelations.Count > 0 Then
                                Dim last As String = Trim(Replace(Temp, vbCrLf, ""))
                                If Mid(last, Len(last)) <> "," Then
                                    Temp += ","
                                Else
                                    Temp = Mid(Temp, 1, Len(Temp) - 2)
                                End If
                            End If
                            ' Blank text, such as a row with no visible columns outside JSON,
                            ' writes no line. htm rows are wrapped in their row element here.
                            If Trim(Temp) <> "" Then
                                If ext = "htm" Then _
                                    Temp = (IIf(HTMLtype = 1, "<div class=""divRow"">", "<TR>") + vbCrLf + Temp) +
                                           IIf(HTMLtype = 1, "</div>", "</TR>") + vbCrLf
                                objWriter.WriteLine(Temp)
                                Temp = ""
                            End If
                            ' doc ends the row's paragraph and xls ends its row element before any
                            ' child rows are written, so children appear as separate lines after
                            ' their parent.
                            If ext = "doc" Then
                                objWriter.WriteLine("</w:p><w:p w:rsidR='00B1463D' w:rsidRDefault='00B1463D'>")
                            End If
                            If ext = "xls" Then objWriter.WriteLine("</row>")
                            ' Child rows of this row are written through WriteChildRows, starting
                            ' at level 1, before the JSON object for the row is closed.
                            WriteChildRows(MyTable, dr, objWriter, 1, ext)

                            If ext = "jso" Then objWriter.WriteLine("    }" + IIf(cRow < MyTable.Rows.Count, ",", ""))
                            cRow += 1
                        Next
                        ' After the last row, doc adds one more paragraph break, which separates
                        ' this table from the next.
                        If ext = "doc" Then
                            objWriter.WriteLine("</w:p><w:p w:rsidR='00B1463D' w:rsidRDefault='00B1463D'>")
                        End If
                        ' With two root tables, the first array ends with "]," and the second with
                        ' "]".
                        If ext = "jso" Then objWriter.WriteLine("    ]" + IIf(cTable < nRootTables, ",", ""))
                        cTable += 1
                    End If
                Next

                ' The closing tags must match the opening branch that HTMLtype chose at the start.
                If ext = "htm" Then _
                    objWriter.WriteLine((IIf(HTMLtype = 1, "</div>" + vbCrLf + "</div>", "</TABLE>") + "</BODY></HTML>"))
                If ext = "jso" Then objWriter.WriteLine("  }" + vbCrLf + "}")
                ' The path is set only when everything above was written without an exception.
                TempPath = Mypath + "\TempFile.txt"
            Catch ex1 As Exception
            Finally
                ' Close and Dispose are wrapped so that a failure while flushing cannot escape the
                ' Finally block.
                Try
                    objWriter.Close()
                    objWriter.Dispose()
                Catch ex2 As Exception
                End Try
            End Try
        Catch ex As Exception
            TempPath = ""
        End Try
        Return TempPath
    End Function


End Class
End Namespace
