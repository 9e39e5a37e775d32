' Generates XSL that renders each child table of a DataSet relation tree as HTML table rows,
' padded with blank cells so the rows line up under their root table's columns. FillColumnNames
' walks each root table, which is one with no parent relations. It records the root's visible
' column names, then uses CollectChildColumnNames to add every descendant's names and to get the
' tree's total column count. BuildChildRowsXsl then uses that total for the root's index and the
' shared nColOffset to place each child's cells after the cells of tables already written.
' FillColumnNames must run before BuildChildRowsXsl. BuildChildRowsXsl only increases nColOffset,
' so its starting value is set elsewhere.
Imports System.Xml

Namespace RenmeVex
Partial Public Class frmXSLSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first index is the root table, the second the column position. A row holds the root's
    ''' visible columns, then its descendants' visible columns in depth-first order. The arrays must
    ''' already be large enough; an out-of-range write ends the fill silently.
    ''' </summary>
    Private arColNames(,) As String
    Private arColCount() As Integer
    Private nColOffset As Integer

    ''' <summary>
    ''' Appends one xsl:for-each per child relation, each writing one tr per child element. It
    ''' recurses so that grandchild loops nest inside the child's loop. Any exception returns an
    ''' empty string, which discards the sXML passed in.
    ''' </summary>
    Private Function BuildChildRowsXsl(ByVal tbParent As DataTable, ByVal sXML As String, ByVal nIndex As Integer) As String
        ' nHeader is never assigned and stays 0, so every IIf below chooses Glob.DataFontStyle.
        Dim nHeader As Integer
        Try
            Dim nColCount As Integer
            Dim drChild As DataRelation
            Dim col As DataColumn
            Dim nEmptyCell As Integer
            Dim sPosVar As String
            Dim sRowTD As String
            For Each drChild In tbParent.ChildRelations
                sPosVar = "RowPos" & drChild.RelationName
                sRowTD = "<td class=""td{$" & sPosVar & "}"">"
                sXML = sXML & vbCrLf & vbTab & "<xsl:for-each select=""" & drChild.ChildTable.TableName & """>" & vbCrLf
                sXML = sXML & vbTab & "<tr vAlign=""top"" align=""left"">" & vbCrLf
                ' position() mod 2 gives 1 for odd rows and 0 for even rows, so cells alternate
                ' between class td1 and td0.
                sXML = sXML & vbTab & "<xsl:variable name=""" & sPosVar & """ select=""position() mod 2""/>" & vbCrLf
                ' Leading blank cells shift this child's columns past those already written; with
                ' nColOffset 3, three empty cells come first.
                For nEmptyCell = 1 To nColOffset
                    sXML = sXML & vbTab & vbTab & sRowTD & vbCrLf
                    sXML = sXML & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "ITALIC") > 0, "<I>", "") & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "BOLD") > 0, "<B>", "")
                    sXML = sXML & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "BOLD") > 0, "</B>", "") & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "ITALIC") > 0, "</I>", "")
                    sXML = sXML & vbTab & vbTab & "</td>" & vbCrLf
                Next
                nColCount = 0
                For Each col In drChild.ChildTable.Columns
                    If col.ColumnMapping <> MappingType.Hidden Then

                        Dim xPath As String
                        ' Attribute-mapped columns are selected with @. EncodeName produces the
                        ' escaped element names a DataSet writes, such as _x0020_ for a space.
                        xPath = IIf(col.ColumnMapping = MappingType.Attribute, "@", "") & XmlConvert.EncodeName(col.ColumnName)
                        sXML = sXML & vbTab & vbTab & sRowTD & vbCrLf
                        sXML = sXML & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "ITALIC") > 0, "<I>", "") & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "BOLD") > 0, "<B>", "")
                        ' When enabled, a value containing _x0 goes through the ReplaceChrMnemCode
                        ' template, which the stylesheet must define; otherwise the plain value-of
                        ' is used.
                        If Glob.ReplaceMnemonicCodes Then
                            sXML = sXML & vbTab & vbTab & "<xsl:choose>" & vbCrLf
                            sXML = sXML & vbTab & vbTab & "<xsl:when test=""contains(" & xPath & ",'_x0')"">" & vbCrLf
                            sXML = sXML & vbTab & vbTab & "<xsl:call-template name=""ReplaceChrMnemCode"">" & vbCrLf
                            sXML = sXML & vbTab & vbTab & "<xsl:with-param name=""String"" select=""" & xPath & """/>" & vbCrLf
                            sXML = sXML & vbTab & vbTab & "<xsl:with-param name=""Str-1"" select=""''""/>" & vbCrLf
                            sXML = sXML & vbTab & vbTab & "</xsl:call-template>" & vbCrLf
                            sXML = sXML & vbTab & vbTab & "</xsl:when>" & vbCrLf
                            sXML = sXML & vbTab & vbTab & "<xsl:otherwise>" & vbCrLf
                        End If
                        sXML = sXML & vbTab & vbTab & "<xsl:value-of select=""" & xPath & """/>" & vbCrLf
                        If Glob.ReplaceMnemonicCodes Then
                            sXML = sXML & vbTab & vbTab & "</xsl:otherwise>" & vbCrLf
                            sXML = sXML & vbTab & vbTab & "</xsl:choose>" & vbCrLf
                        End If
                        sXML = sXML & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "BOLD") > 0, "</B>", "") & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "ITALIC") > 0, "</I>", "")
                        sXML = sXML & vbTab & vbTab & "</td>" & vbCrLf
                        nColCount += 1
                    End If
                Next
                ' Trailing blanks fill the row to the root's total width: a total of 10, offset 3
                ' and 4 child columns gives 3 blanks. A negative count runs no iterations.
                For nEmptyCell = 1 To arColCount(nIndex) - nColOffset - nColCount
                    sXML = sXML & vbTab & vbTab & sRowTD & vbCrLf
                    sXML = sXML & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "ITALIC") > 0, "<I>", "") & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "BOLD") > 0, "<B>", "")
                    sXML = sXML & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "BOLD") > 0, "</B>", "") & IIf(InStr(UCase(IIf(nHeader = 1, Glob.HeaderFontStyle, Glob.DataFontStyle)), "ITALIC") > 0, "</I>", "")
                    sXML = sXML & vbTab & vbTab & "</td>" & vbCrLf
                Next
                ' The offset grows before recursion, so descendants start after this child's
                ' columns. It is never restored, so a sibling relation starts after this subtree.
                nColOffset += nColCount

                sXML = sXML & "</tr>" & vbCrLf
                ' Recursing before the closing for-each evaluates grandchild selects relative to
                ' each child element.
                sXML = BuildChildRowsXsl(drChild.ChildTable, sXML, nIndex)
                sXML = sXML & "</xsl:for-each>" & vbCrLf
            Next
            BuildChildRowsXsl = sXML
        Catch ex As Exception
            BuildChildRowsXsl = ""
        End Try
    End Function

    Private Sub FillColumnNames()
        Dim tbAny As DataTable
        Dim col As DataColumn
        Dim nIndex, nColCount As Integer
        Try
            nIndex = 0
            For Each tbAny In DBDataSet.Tables
                ' Only root tables get an index, numbered in Tables order; BuildChildRowsXsl must
                ' receive the same nIndex.
                If tbAny.ParentRelations.Count = 0 Then
                    nColCount = 0
                    For Each col In tbAny.Columns
                        If col.ColumnMapping <> MappingType.Hidden Then
                            arColNames(nIndex, nColCount) = col.ColumnName
                            nColCount += 1
                        End If
                    Next
                    ' The stored count is the whole tree's visible columns, not only the root's.
                    arColCount(nIndex) = CollectChildColumnNames(tbAny, nColCount, nIndex)
                    nIndex += 1
                End If
            Next
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns nColCount plus the visible columns of all descendants, writing their names into row
    ''' nIndex. On an exception it returns 0, because the result is assigned only at the end.
    ''' </summary>
    Private Function CollectChildColumnNames(ByVal tbParent As DataTable, ByVal nColCount As Integer, ByVal nIndex As Integer) As Integer
        Dim col As DataColumn
        Dim drChild As DataRelation
        Try
            For Each drChild In tbParent.ChildRelations
                For Each col In drChild.ChildTable.Columns
                    If col.ColumnMapping <> MappingType.Hidden Then
                        arColNames(nIndex, nColCount) = col.ColumnName
                        nColCount += 1
                    End If
                Next
                ' Numbering continues from the end of the child's own columns, so each
                ' grandchild's names follow its parent's.
                nColCount = CollectChildColumnNames(drChild.ChildTable, nColCount, nIndex)
            Next
            CollectChildColumnNames = nColCount
        Catch ex As Exception
            'Do Nothing
        End Try
    End Function

End Class
End Namespace
