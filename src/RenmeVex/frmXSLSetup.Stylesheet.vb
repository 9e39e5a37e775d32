' Builds, as one string, an XSLT 1.0 stylesheet that turns the XML of DBDataSet into a single
' styled HTML table. The header texts come from arColNames and arColCount, which are resized and
' then filled by FillColumnNames before any markup is written. Each table with no parent relation
' gets an xsl:for-each with a header row, a data row whose cells alternate odd and even styles,
' and whatever BuildChildRowsXsl appends for its children. When Glob.ReplaceMnemonicCodes is set,
' each cell can be routed through a recursive named template that is appended at the end.
Imports System.Xml
Imports System.Text

Namespace RenmeVex
Partial Public Class frmXSLSetup
    Inherits System.Windows.Forms.Form

#Region " Xsl Svc "

    ''' <summary>
    ''' Returns the full stylesheet text, or an empty string if any step throws.
    ''' </summary>
    Private Function ExtXSL() As String
        ' e indexes the root tables in loop order and starts at 0; it is later reused as the
        ' character-code loop counter.
        Dim e As Integer
        Dim value As String
        Try
            ' One row of column names per root table, as wide as all the columns of the data set.
            Dim nCols As Integer = 0
            ' Sums the column counts of every table, root or child, to size the second dimension.
            For Each dt As DataTable In DBDataSet.Tables
                nCols += dt.Columns.Count
            Next
            ' VB ReDim takes upper bounds, so this gives Tables.Count + 1 rows and nCols + 1
            ' columns, and discards any earlier contents.
            ReDim arColNames(DBDataSet.Tables.Count, nCols)
            ReDim arColCount(DBDataSet.Tables.Count)
            ' Must run after both ReDim lines, since they clear the arrays.
            Call FillColumnNames()
            value = "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform"">" & vbNewLine
            value += "<xsl:output method=""html"" version=""1.0"" encoding=""UTF-8"" indent=""yes""/>" & vbNewLine
            value += "<xsl:template match=""/"">" & vbNewLine
            value += "<html>" & vbNewLine
            value += "<head>" & vbNewLine
            value += "<title>DrareRen FenlaRen Report</title>" & vbNewLine
            value += "<style>" & vbNewLine
            ' The td1 and td0 classes match the cell attribute class="td{$RowPos}", so RowPos 1
            ' selects the odd colours and RowPos 0 the even ones.
            value += ".tableTitle{font-family: " & Glob.XslTitleFont & ";font-size: " & Glob.XslTitleSize & "pt;background-color: " & Glob.XslTitleBackColor & ";color: " & Glob.XslTitleForeColor & ";}" & vbNewLine
            value += ".td1{font-family: " & Glob.XslOddFont & ";font-size: " & Glob.XslOddSize & "pt;background-color: " & Glob.XslOddBackColor & ";color: " & Glob.XslOddForeColor & ";}" & vbNewLine
            value += ".td0{font-family: " + Glob.XslEvenFont + ";font-size: " + Glob.XslEvenSize + "pt;background-color: " + Glob.XslEvenBackColor + ";color: " + Glob.XslEvenForeColor + ";}" + vbNewLine
            value += "</style>" & vbNewLine
            value += "</head>" & vbNewLine
            value += "<body>" & vbNewLine
            '------------------------------------------------------
            value += vbNewLine
            value += "<center>" & vbNewLine
            ' Every root table writes its rows into this one table, so all root tables share one
            ' set of borders and spacing.
            value += "<table  bgcolor=""" & Glob.XslBackColor & """ border=""" & Glob.XslBorderWidth & """ bordercolor=""" & Glob.XslBorderColor & """ bordercolorlight=""" & Glob.XslBorderLightColor & """ bordercolordark=""" & Glob.XslBorderDarkColor & """ cellpadding=""" & Glob.XslCellPadding & """ cellspacing=""" & Glob.XslCellSpacing & """>" & vbNewLine
            '------------------------------------------------------
            For Each dt As DataTable In DBDataSet.Tables
                ' Only tables with no parent relation get their own row loop; e counts them, as
                ' FillColumnNames does for arColNames and arColCount.
                If dt.ParentRelations.Count = 0 Then
                    '------------------------------------------
                    value += "<xsl:for-each select=""" + IIf(Not Glob.RootElementName = dt.TableName, Glob.RootElementName & "/", "") + dt.TableName + """>" + vbNewLine
                    ' position() counts rows within this for-each. For example, row 3 gives 3 mod
                    ' 2 = 1 and is styled as odd, and row 4 gives 0 and is styled as even.
                    value += vbTab & "<xsl:variable name=""RowPos"" select=""position() mod 2""/>" & vbNewLine
                    '------------------------------------------
                    value += vbTab & "<xsl:choose>" & vbNewLine
                    ' The header row is written once, before the table's first row.
                    value += vbTab & vbTab & "<xsl:when test=""position() = 1"">" & vbNewLine
                    '------------------------------------------
                    value += vbTab & "<tr vAlign=""top"" align=""left"">" & vbNewLine
                    ' arColCount(e) is the header cell count and arColNames(e, i) the header text.
                    For i = 0 To arColCount(e) - 1
                        value += vbTab & vbTab & "<td class=""tableTitle""> " & vbNewLine
                        '------------------------------------------
                        value += IIf(InStr(UCase(Glob.XslTitleStyle), "BOLD") > 0, "<B>", "") + IIf(InStr(UCase(Glob.XslTitleStyle), "ITALIC") > 0, "<I>", "") + arColNames(e, i) + IIf(InStr(UCase(Glob.XslTitleStyle), "ITALIC") > 0, "</I>", "") + IIf(InStr(UCase(Glob.XslTitleStyle), "BOLD") > 0, "</B>", "")
                        '------------------------------------------
                        value += vbTab & vbTab & "</td>" & vbNewLine
                    Next
                    '------------------------------------------
                    value += vbTab & "</tr>" & vbNewLine
                    '------------------------------------------
                    value += vbTab & vbTab & "</xsl:when>" & vbNewLine
                    ' The header choose is closed before the data row opens, so the data row is
                    ' written for every row, including the first.
                    value += vbTab & "</xsl:choose>" & vbNewLine
                    value += vbTab & "<tr>" & vbNewLine
                    '------------------------------------------
                    nColOffset = 0
                    ' Exactly one of the two xsl:when branches matches each row, because RowPos is
                    ' only ever 0 or 1.
                    value += vbTab & "<xsl:choose>" & vbNewLine
                    ' Pass j = 1 writes the cells for odd rows (RowPos 1) using Glob.XslOddStyle. Pass
                    ' j = 2 writes even rows (RowPos 0) using Glob.XslEvenStyle.
                    For j = 1 To 2
                        value += vbTab & "<xsl:when test=""$RowPos = " + IIf(j = 1, "1", "0") + """>" + vbNewLine
                        '------------------------------------------
                        For Each col As DataColumn In dt.Columns
                            '------------------------------------------
                            If Not col.ColumnMapping = MappingType.Hidden Then
                                ' Attribute-mapped columns are read with "@".
                                ' XmlConvert.EncodeName turns names that are not valid XML names
                                ' into the escaped form the XML uses, for example "Unit Price"
                                ' into "Unit_x0020_Price".
                                Dim colName As String = IIf(col.ColumnMapping = MappingType.Attribute, "@", "") + _
                                    XmlConvert.EncodeName(col.ColumnName)
                                '------------------------------------------
                                value += vbTab & vbTab & "<td vAlign=""top"" align=""left"" class=""td{$RowPos}""> " & vbNewLine
                                '------------------------------------------
                                value += IIf(InStr(UCase(IIf(j = 1, Glob.XslOddStyle, Glob.XslEvenStyle)), "ITALIC") > 0, "<I>", "") + IIf(InStr(UCase(IIf(j = 1, Glob.XslOddStyle, Glob.XslEvenStyle)), "BOLD") > 0, "<B>", "")
                                '------------------------------------------
                                If Glob.ReplaceMnemonicCodes Then
                                    ' Only values containing "_x0" go through ReplaceChrMnemCode;
                                    ' Str-1 starts empty.
                                    value += vbTab & vbTab & "<xsl:choose>" & vbNewLine
                                    value += vbTab & vbTab & "<xsl:when test=""contains(" & colName & ",'_x0')"">" & vbNewLine
                                    value += vbTab & vbTab & "<xsl:call-template name=""ReplaceChrMnemCode"">" & vbNewLine
                                    value += vbTab & vbTab & "<xsl:with-param name=""String"" select=""" & colName & """/>" & vbNewLine
                                    value += vbTab & vbTab & "<xsl:with-param name=""Str-1"" select=""''""/>" & vbNewLine
                                    value += vbTab & vbTab & "</xsl:call-template>" & vbNewLine
                                    value += vbTab & vbTab & "</xsl:when>" & vbNewLine
                                    ' The otherwise branch wraps the plain value-of that follows,
                                    ' so a value without codes is written unchanged.
                                    value += vbTab & vbTab & "<xsl:otherwise>" & vbNewLine
                                End If
                                '------------------------------------------
                                value += vbTab & vbTab & "<xsl:value-of select=""" & colName & """/>" & vbNewLine
                                '------------------------------------------
                                If Glob.ReplaceMnemonicCodes Then
                                    ' Closes the choose opened above, under the same flag, so the
                                    ' markup stays balanced.
                                    value += vbTab & vbTab & "</xsl:otherwise>" & vbNewLine
                                    value += vbTab & vbTab & "</xsl:choose>" & vbNewLine
                                End If
                                '------------------------------------------
                                value += IIf(InStr(UCase(IIf(j = 1, Glob.XslOddStyle, Glob.XslEvenStyle)), "BOLD") > 0, "</B>", "") + IIf(InStr(UCase(IIf(j = 1, Glob.XslOddStyle, Glob.XslEvenStyle)), "ITALIC") > 0, "</I>", "")
                                '------------------------------------------
                                value += vbTab & vbTab & "</td>" & vbNewLine
                                '------------------------------------------
                                nColOffset += (j - 1)
                            End If
                            '------------------------------------------
                        Next
                        '------------------------------------------
                        value += vbTab & "</xsl:when>" & vbNewLine
                    Next
                    ' After the two passes the data row holds one cell per non-hidden column,
                    ' which matches the header only if FillColumnNames counted the same columns.
                    value += vbTab & "</xsl:choose>" & vbNewLine
                    '------------------------------------------
                    value += "</tr>" & vbNewLine
                    ' The returned string replaces value. It is built inside the open for-each, so
                    ' whatever it adds is written once per root row, after that row's tr.
                    value = BuildChildRowsXsl(dt, value, e)
                    '------------------------------------------
                    value += "</xsl:for-each>" & vbNewLine
                    '------------------------------------------
                    e += 1
                End If
            Next
            '------------------------------------------------------
            value += "</table>" & vbNewLine
            ' Closing tags mirror the opening order of center, table, body and html.
            value += "</center>" & vbNewLine
            '------------------------------------------------------
            value += "</body>" & vbNewLine
            value += "</html>" & vbNewLine
            ' The main template ends here, and any named template must sit beside it at stylesheet
            ' level.
            value += "</xsl:template>" & vbNewLine & vbNewLine
            ' The template is added only under the same flag that emits its call sites, so no call
            ' is left without its template.
            If Glob.ReplaceMnemonicCodes Then
                ' The template works recursively. Text before a code is moved one character at a
                ' time into Str-1, a leading seven-character code is replaced by its character,
                ' and the rest is written verbatim once no "_x0" remains. For example, "A_x0020_B"
                ' gives "A", then a space, then "B".
                value += "<xsl:template name=""ReplaceChrMnemCode"">"
                value += "<xsl:param name=""String""/>"
                value += "<xsl:param name=""Str-1""/>"
                value += "<xsl:choose>"
                value += "<xsl:when test=""contains($String, '_x0')"">"
                value += "<xsl:choose>"
                value += "<xsl:when test=""starts-with($String, '_x0')"">"
                ' A code is taken as exactly seven characters, for example "_x0020_".
                value += "<xsl:variable name=""MnemCode"" select=""substring($String, 1, 7)""/>"
                value += "<xsl:value-of select=""$Str-1""/>"
                ' This is empty, since $String starts with $MnemCode.
                value += "<xsl:value-of select=""substring-before($String, $MnemCode)""/>"
                value += "<xsl:choose>"
                ' The root loop has finished, so e is free; this writes 224 xsl:when branches.
                For e = 32 To 255
                    ' For example, 32 gives Hex "20", which is padded to "0020", and 255 gives
                    ' "00FF". contains() is case sensitive, so only codes with uppercase hex
                    ' digits match.
                    value += "<xsl:when test=""contains($MnemCode, '" & Hex(e).PadLeft(4, "0"c) & "')"">"
                    ' The hexadecimal digits d are written as character d, in xsl:text so that a
                    ' space is kept. For example "0020" gives &#32;. A code whose digits match none
                    ' of 0020 to 00FF writes nothing.
                    value += "<xsl:text>&#" & Trim(CStr(e)) & ";</xsl:text>"
                    value += "</xsl:when>"
                Next
                value += "</xsl:choose>"
                ' Recursion continues after the code. Str-1 is omitted and so is empty, because
                ' the pending character was already written.
                value += "<xsl:call-template name=""ReplaceChrMnemCode"">"
                value += "<xsl:with-param name=""String"" select=""substring-after($String, $MnemCode)""/>"
                value += "</xsl:call-template>"
                value += "</xsl:when>"
                ' The code is not at the start, so the pending character is written and the next
                ' character becomes the pending one.
                value += "<xsl:otherwise>"
                value += "<xsl:value-of select=""$Str-1""/>"
                value += "<xsl:call-template name=""ReplaceChrMnemCode"">"
                value += "<xsl:with-param name=""String"" select=""substring($String, 2)""/>"
                ' That character is written on the next call, before the following code.
                value += "<xsl:with-param name=""Str-1"" select=""substring($String,1, 1)""/>"
                value += "</xsl:call-template>"
                value += "</xsl:otherwise>"
                value += "</xsl:choose>"
                value += "</xsl:when>"
                ' No code is left, so the rest of the string is written as is.
                value += "<xsl:otherwise>"
                value += "<xsl:value-of select=""$String""/>"
                value += "</xsl:otherwise>"
                value += "</xsl:choose>"
                value += "</xsl:template>"
            End If
            '------------------------------------------------------
            value += "</xsl:stylesheet>"
            ' The string is not checked as XML here; a bad column name or style value shows up
            ' only when the stylesheet is loaded.
            Return value
        Catch ex As Exception
            ' Any exception during the build yields an empty string, so callers must treat "" as a
            ' failure.
            Return ""
        End Try
    End Function

#End Region

End Class
End Namespace
