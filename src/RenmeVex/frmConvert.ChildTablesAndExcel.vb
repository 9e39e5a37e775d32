' Exports a DataSet's tables either into an OLE DB database or into an Excel sheet built with
' XLSCreate, walking parent-to-child relations in both cases. ExportChildTables creates each child
' table and adds a foreign key to its parent. It then inserts the child table's rows through
' positional parameters and recurses one level deeper. WriteExcelFile prepares the file, page
' layout and fonts, then writes either the view's table or, through WriteExcelAllTables and the
' recursive WriteExcelChildRows, every root table with its descendants under each row. The sheet
' row counter is passed into the recursion and handed back through the return value. All paths
' read the shared Glob flags for the database type, field-name headers and demo substitution.
Imports System.Data.OleDb

Namespace RenmeVex
Partial Public Class frmConvert
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each child relation of dt, this builds a CREATE TABLE statement and an INSERT prefix
    ''' from the child's columns, with names run through ValidDbName and suffixed "_". It then adds
    ''' a foreign key, inserts every row and recurses into the child. The parent table must already
    ''' exist, because the foreign key references it. A failed create or foreign key shows a
    ''' message, closes dbConn, re-enables btnOk and stops the whole export; any other exception is
    ''' swallowed by the outer Catch.
    ''' </summary>
    Private Sub ExportChildTables(ByVal dt As DataTable, ByVal dbConn As OleDbConnection)
        Dim s As String
        Dim sCS As String
        Dim sCT As String
        Try
            Dim DbCommand As OleDb.OleDbCommand
            ' Declared outside the relation loop, so once set it stays True for the later sibling
            ' tables in this call; each recursive call starts with its own False.
            Dim bKey As Boolean = False
            Dim DR As DataRelation
            For Each DR In dt.ChildRelations
                Dim dbt As DataTable = DR.ChildTable

                sCS = "Insert into " + ValidDbName(dbt.TableName, True) + "_ ("
                sCT = "Create table " + ValidDbName(dbt.TableName, True) + "_ ("
                Dim sCulName As String
                Dim sCulType As String


                Dim dc As DataColumn
                For Each dc In dbt.Columns
                    sCulName = ValidDbName(dc.ColumnName, False) + "_"
                    ' Mid from position 8 drops the leading "System." of the type name, so
                    ' "System.String" becomes "String" before GlobF.ColumnDataType maps it to a
                    ' code.
                    Dim lDataType As Integer = GlobF.ColumnDataType(Mid(dc.DataType.ToString, 8))

                    ' Codes below 2 become text (Memo when nDatabaseType is 0, otherwise
                    ' varchar(255)), code 2 becomes DateTime, and code 5 becomes Logical or
                    ' numeric; every other code becomes Double or numeric.
                    If lDataType < 2 Then sCulType = IIf(Glob.nDatabaseType = 0, "Memo", "varchar(255)") Else If lDataType = 2 Then sCulType = "DateTime" Else If lDataType = 5 Then sCulType = IIf(Glob.nDatabaseType = 0, "Logical", "numeric") Else sCulType = IIf(Glob.nDatabaseType = 0, "Double", "numeric")

                    ' A hidden column other than the relation's first child column gets PRIMARY
                    ' KEY; with nDatabaseType 0, bKey then limits this to the first such
                    ' column.
                    sCT += sCulName + " " + sCulType + IIf(dc.ColumnMapping = MappingType.Hidden And dc.ColumnName <> DR.ChildColumns(0).ColumnName And bKey = False, " CONSTRAINT " + ValidDbName(dbt.TableName, True) + "_" + sCulName + " PRIMARY KEY", "") + ", "
                    ' bKey is only raised when nDatabaseType is 0, so for other database types the
                    ' first attempt can mark several hidden columns PRIMARY KEY.
                    If Glob.nDatabaseType = 0 And dc.ColumnMapping = MappingType.Hidden And dc.ColumnName <> DR.ChildColumns(0).ColumnName And bKey = False Then
                        bKey = True
                    End If

                    sCS += sCulName + ", "
                Next
                ' Removes the trailing ", " left by the column loop, so "Create table T_ (a_ Memo,
                ' b_ Double, " becomes "Create table T_ (a_ Memo, b_ Double)".
                sCT = Mid(sCT, 1, Len(sCT) - 2) + ")"
                sCS = Mid(sCS, 1, Len(sCS) - 2) + ") values ("

                Try
                    DbCommand = New OleDbCommand(sCT, dbConn)
                    DbCommand.ExecuteNonQuery()
                    DbCommand.Cancel()
                Catch eCT As OleDbException
                    ' Rebuilds both statements without the bKey limit, so every qualifying
                    ' hidden column is marked PRIMARY KEY.
                    Try 'Try again giving a primary key

                        sCS = "Insert into " + ValidDbName(dbt.TableName, True) + "_ ("
                        sCT = "Create table " + ValidDbName(dbt.TableName, True) + "_ ("


                        For Each dc In dbt.Columns
                            sCulName = ValidDbName(dc.ColumnName, False) + "_"
                            Dim lDataType As Integer = GlobF.ColumnDataType(Mid(dc.DataType.ToString, 8))

                            If lDataType < 2 Then sCulType = IIf(Glob.nDatabaseType = 0, "Memo", "varchar(255)") Else If lDataType = 2 Then sCulType = "DateTime" Else If lDataType = 5 Then sCulType = IIf(Glob.nDatabaseType = 0, "Logical", "numeric") Else sCulType = IIf(Glob.nDatabaseType = 0, "Double", "numeric")

                            sCT += sCulName + " " + sCulType + IIf(dc.ColumnMapping = MappingType.Hidden And dc.ColumnName <> DR.ChildColumns(0).ColumnName, " CONSTRAINT " + ValidDbName(dbt.TableName, True) + "_" + sCulName + " PRIMARY KEY", "") + ", "
                            sCS += sCulName + ", "
                        Next


                        sCT = Mid(sCT, 1, Len(sCT) - 2) + ")"
                        sCS = Mid(sCS, 1, Len(sCS) - 2) + ") values ("
                        DbCommand = New OleDbCommand(sCT, dbConn)
                        DbCommand.ExecuteNonQuery()
                        DbCommand.Cancel()

                    Catch eCT_ As Exception
                        ' A failure whose message contains " already exist" is tolerated, so an
                        ' existing table is reused and the export goes on to the foreign key and
                        ' the inserts.
                        If InStr(eCT_.Message, " already exist") = 0 Then
                            MessageBox.Show(eCT_.Message + vbLf + "Cannot create a table in the mdb database. It is possibly not correct Table/Column name." + vbLf + "The following SQL statement cannot be accomplished:" + vbLf + sCT + vbLf + "Please check your XML tags names.", Glob.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            dbConn.Close()
                            btnOk.Enabled = True
                            Exit Sub
                        End If


                    End Try

                End Try

                ' Only the first child column and the first parent column of the relation are
                ' linked. The relation name serves as the constraint name, and the column names
                ' get "_" appended as they stand.
                sCT = "ALTER TABLE " + ValidDbName(dbt.TableName, True) + "_ ADD CONSTRAINT " + DR.RelationName + " FOREIGN KEY (" + DR.ChildColumns(0).ColumnName + "_) REFERENCES " + ValidDbName(DR.ParentTable.TableName, True) + "_ (" + DR.ParentColumns(0).ColumnName + "_)"
                Try
                    DbCommand = New OleDbCommand(sCT, dbConn)
                    DbCommand.ExecuteNonQuery()
                    DbCommand.Cancel()
                Catch eFK As Exception
                    MessageBox.Show(eFK.Message + vbLf + "The following SQL statement cannot be accomplished:" + vbLf + sCT, Glob.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    dbConn.Close()
                    btnOk.Enabled = True
                    Exit Sub
                End Try
                ' Counts inserted rows from 1; in demo mode, text values of even-numbered rows are
                ' replaced.
                Dim i As Integer = 1

                For Each DRt As DataRow In dbt.Rows

                    ' Every row starts from the shared prefix, for example "Insert into T_ (a_,
                    ' b_) values (", and gets one "?," per column. OLE DB binds parameters by
                    ' position, so the parameters must be added in the same column order as the
                    ' names in the prefix.
                    s = sCS
                    DbCommand = New OleDbCommand()

                    For Each dc In dbt.Columns
                        Dim oValue As Object
                        Select Case GlobF.ColumnDataType(Mid(dc.DataType.ToString, 8))
                            Case Is < 2
                                Dim AuxString As String = DRt(dc).ToString
                                If Glob.bIsDemoVersion Then
                                    If i / 2 = CInt(i / 2) Then
                                        AuxString = "DEMO Version"
                                    End If
                                End If
                                ' Empty text is stored as DBNull. For other types, a value whose
                                ' ToString is empty, such as DBNull itself, also becomes DBNull;
                                ' otherwise the typed value is passed unchanged.
                                oValue = IIf(AuxString = String.Empty, DBNull.Value, AuxString)
                            Case Else
                                oValue = IIf(DRt(dc).ToString = String.Empty, DBNull.Value, DRt(dc))
                        End Select
                        DbCommand.Parameters.AddWithValue("@p" & DbCommand.Parameters.Count, oValue)
                        s += "?,"
                    Next
                    ' Drops the last comma and closes the values list, giving for example "...
                    ' values (?,?)".
                    s = Mid(s, 1, Len(s) - 1) + ")"
                    Try
                        DbCommand.CommandText = s
                        DbCommand.Connection = dbConn
                        ' A failing insert is ignored, so that row is skipped and the remaining
                        ' rows are still attempted.
                        DbCommand.ExecuteNonQuery()
                        DbCommand.Cancel()
                    Catch ign As Exception
                    End Try
                    i = i + 1
                Next
                ' Recursing only after all rows are in lets the grandchild foreign keys and rows
                ' refer to a populated child table.
                ExportChildTables(dbt, dbConn)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes to dlgSave.FileName and deletes any existing file first, ignoring a failed delete.
    ''' Optional bAllTables chooses between the hierarchical export and the flat export of DBView's
    ''' table.
    ''' </summary>
    Private Sub WriteExcelFile(Optional ByVal bAllTables As Boolean = False)
        Dim oExcel As XLSCreate.XLS_Create
        Dim cellType As XLSCreate.XLS_Create.ValueTypes
        Dim xFile As System.IO.FileInfo
        Dim i As Integer = 1
        Dim dtView As DataTable = DBView.Table
        Try
            oExcel = New XLSCreate.XLS_Create
            With oExcel
                Dim j As Integer = 1
                Dim nCellFormat As Long


                Try
                    Kill(dlgSave.FileName)
                Catch ex As Exception

                End Try
                xFile = New System.IO.FileInfo(dlgSave.FileName)
                If xFile.Exists Then
                    i = 1
                    Do While xFile.Exists And i < 100
                        xFile = New System.IO.FileInfo(dlgSave.FileName)
                        i = i + 1
                    Loop
                End If

                ' The file is created before any layout call, and the footer appends the current
                ' year to AppStrings.ExcelFooter.
                oExcel.CreateFile(dlgSave.FileName)
                oExcel.PrintGridLines = False

                .SetMargin(XLSCreate.XLS_Create.MarginTypes.xlsTopMargin, 1.5)
                .SetMargin(XLSCreate.XLS_Create.MarginTypes.xlsLeftMargin, 1.5)
                .SetMargin(XLSCreate.XLS_Create.MarginTypes.xlsRightMargin, 1.5)
                .SetMargin(XLSCreate.XLS_Create.MarginTypes.xlsBottomMargin, 1.5)

                .InsertHorizPageBreak(10)

                .SetDefaultRowHeight(14)
                .SetColumnWidth(1, 5, 18)


                .SetHeader(AppStrings.ExcelHeader + Glob.MsgTitle)
                .SetFooter(AppStrings.ExcelFooter + Now.Year.ToString)

                ' The plain font is registered before the bold one; data cells below use xlsFont0
                ' and column-name cells use xlsFont1.
                .SetFont("Arial", 10, XLSCreate.XLS_Create.FontFormatting.xlsNoFormat)

                .SetFont("Arial", 10, XLSCreate.XLS_Create.FontFormatting.xlsBold)

                ' bAllTables writes all tables hierarchically; otherwise only the view's table is
                ' written as a flat grid.
                If bAllTables Then
                    WriteExcelAllTables(oExcel)
                Else
                    ' In this path a header row is written only when names are shown and first-row
                    ' mode is off. When ShowConvertFieldsFirstRow is set, no header is written
                    ' here.
                    If Glob.ShowConvertFields And Not Glob.ShowConvertFieldsFirstRow Then
                        i = 1
                        For Each dc As DataColumn In dtView.Columns
                            If dc.ColumnMapping <> MappingType.Hidden Then
                                cellType = XLSCreate.XLS_Create.ValueTypes.xlsText
                                ' Hidden columns are skipped without advancing i, so visible
                                ' columns are packed from column 1 with no gaps.
                                oExcel.WriteValue(cellType, XLSCreate.XLS_Create.CellFont.xlsFont1, XLSCreate.XLS_Create.CellAlignment.xlsCentreAlign, XLSCreate.XLS_Create.CellHiddenLocked.xlsNormal, j, i, dc.ColumnName, nCellFormat)
                                i = i + 1
                            End If
                        Next
                        j = j + 1
                    End If

                    For Each DRt As DataRow In dtView.Rows
                        Dim dc As DataColumn
                        i = 1

                        For Each dc In dtView.Columns
                            If dc.ColumnMapping <> MappingType.Hidden Then
                                Dim AuxString As String = DRt(dc).ToString
                                If Glob.bIsDemoVersion Then
                                    ' Demo substitution applies only to even sheet rows j. With
                                    ' fewer than 5 table columns, every visible cell is replaced;
                                    ' otherwise only even visible positions are. For example, row
                                    ' 2 of a six-column table gets cells 2, 4 and 6 replaced.
                                    If (dtView.Columns.Count < 5 Or i / 2 = CInt(i / 2)) And (j / 2 = CInt(j / 2)) Then
                                        AuxString = "DEMO Version"
                                    End If
                                End If

                                ' The cell type is number when the trimmed text passes IsNumeric
                                ' and text otherwise; the value itself is always passed as a
                                ' string.
                                If IsNumeric(Trim(AuxString)) Then cellType = XLSCreate.XLS_Create.ValueTypes.xlsnumber Else cellType = XLSCreate.XLS_Create.ValueTypes.xlsText
                                oExcel.WriteValue(cellType, XLSCreate.XLS_Create.CellFont.xlsFont0, XLSCreate.XLS_Create.CellAlignment.xlsLeftAlign, XLSCreate.XLS_Create.CellHiddenLocked.xlsNormal, j, i, AuxString, nCellFormat)
                                i = i + 1
                            End If

                        Next
                        j = j + 1
                    Next
                End If

                oExcel.CloseFile()
            End With
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' In first-row mode, one header row lists the visible columns of every table in the DataSet
    ''' side by side. After that, each root table's rows are written, each followed by its
    ''' descendants.
    ''' </summary>
    Private Sub WriteExcelAllTables(ByVal oExcel As XLSCreate.XLS_Create)
        Dim cellType As XLSCreate.XLS_Create.ValueTypes
        Try
            Dim j As Integer = 1
            Dim nCellFormat As Long
            Dim i As Integer
            With oExcel

                If Glob.ShowConvertFields And Glob.ShowConvertFieldsFirstRow Then
                    i = 0
                    For Each dt As DataTable In DBDataSet.Tables
                        For Each dc As DataColumn In dt.Columns
                            If dc.ColumnMapping <> MappingType.Hidden Then
                                oExcel.WriteValue(XLSCreate.XLS_Create.ValueTypes.xlsText, XLSCreate.XLS_Create.CellFont.xlsFont1, XLSCreate.XLS_Create.CellAlignment.xlsLeftAlign, XLSCreate.XLS_Create.CellHiddenLocked.xlsNormal, j, i + 1, dc.ColumnName, nCellFormat)
                                i = i + 1
                            End If
                        Next
                    Next
                    j = j + 1
                End If
                For Each DT As DataTable In DBDataSet.Tables
                    ' Only tables with no parent relation start a block; their descendants are
                    ' written beneath each row by WriteExcelChildRows.
                    If DT.ParentRelations.Count = 0 Then ' Principal Table.
                        If Glob.ShowConvertFields And Not Glob.ShowConvertFieldsFirstRow Then

                            i = 0

                            For Each dc As DataColumn In DT.Columns
                                If dc.ColumnMapping <> MappingType.Hidden Then
                                    oExcel.WriteValue(XLSCreate.XLS_Create.ValueTypes.xlsText, XLSCreate.XLS_Create.CellFont.xlsFont1, XLSCreate.XLS_Create.CellAlignment.xlsLeftAlign, XLSCreate.XLS_Create.CellHiddenLocked.xlsNormal, j, i + 1, dc.ColumnName, nCellFormat)
                                    i = i + 1
                                End If
                            Next
                        End If

                        ' Advances even when no header was written above, which leaves a blank row
                        ' before each root table's data.
                        j = j + 1

                        For Each DRt As DataRow In DT.Rows
                            i = 1
                            For Each dc As DataColumn In DT.Columns
                                If dc.ColumnMapping <> MappingType.Hidden Then
                                    ' Root-table values are written as they are, with no demo
                                    ' substitution at this level.
                                    If IsNumeric(Trim(DRt(dc).ToString)) Then cellType = XLSCreate.XLS_Create.ValueTypes.xlsnumber Else cellType = XLSCreate.XLS_Create.ValueTypes.xlsText
                                    oExcel.WriteValue(cellType, XLSCreate.XLS_Create.CellFont.xlsFont0, XLSCreate.XLS_Create.CellAlignment.xlsLeftAlign, XLSCreate.XLS_Create.CellHiddenLocked.xlsNormal, j, i, DRt(dc).ToString, nCellFormat)
                                    i = i + 1
                                End If
                            Next
                            j = j + 1
                            ' Child rows go directly beneath their parent row at level 1, and the
                            ' returned value is the next free row, so j continues below all
                            ' descendants.
                            j = WriteExcelChildRows(DT, DRt, oExcel, j, 1)
                        Next
                    End If
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Writes DataRw's child rows for each child relation of DataTbl starting at sheet row nRowNum,
    ''' with the first cell of each row in column nLevel. For example, children of a root row start
    ''' at column 1 and grandchildren at column 2. The function returns the row after the last one
    ''' written.
    ''' </summary>
    Private Function WriteExcelChildRows(ByVal DataTbl As DataTable, ByVal DataRw As DataRow, ByVal oExcel As XLSCreate.XLS_Create, ByVal nRowNum As Integer, ByVal nLevel As Integer) As Integer
        Dim cellType As XLSCreate.XLS_Create.ValueTypes
        Try
            Dim j As Integer
            Dim nCellFormat As Long
            Dim i As Integer
            Dim bField As Boolean

            With oExcel
                For Each DR As DataRelation In DataTbl.ChildRelations

                    Dim DRts() As DataRow = DataRw.GetChildRows(DR)
                    ' Reset for each relation, so the field-name line appears once, before the
                    ' first child row of that relation, and never for a relation with no child
                    ' rows.
                    bField = True
                    For Each DRt2 As DataRow In DRts
                        'Write field name
                        If bField And Glob.ShowConvertFields And Not Glob.ShowConvertFieldsFirstRow Then
                            j = nLevel
                            For Each dc As DataColumn In DRt2.Table.Columns
                                If dc.ColumnMapping <> MappingType.Hidden Then
                                    oExcel.WriteValue(XLSCreate.XLS_Create.ValueTypes.xlsText, XLSCreate.XLS_Create.CellFont.xlsFont1, XLSCreate.XLS_Create.CellAlignment.xlsLeftAlign, XLSCreate.XLS_Create.CellHiddenLocked.xlsNormal, nRowNum, j, dc.ColumnName, nCellFormat)
                                    j = j + 1
                                End If
                            Next
                            nRowNum = nRowNum + 1
                            bField = False
                        End If

                        j = nLevel
                        ' i is the 0-based column index rather than a count of visible columns, so
                        ' the parity test below uses each column's position in the table.
                        For i = 0 To DRt2.ItemArray.Length - 1
                            If DRt2.Table.Columns(i).ColumnMapping <> MappingType.Hidden Then
                                Dim AuxString As String = DRt2(i).ToString
                                If Glob.bIsDemoVersion Then
                                    ' For a row written at sheet row 4 in a six-column table, the
                                    ' visible columns at indices 0, 2 and 4 are replaced.
                                    If (DRt2.ItemArray.Length < 5 Or i / 2 = CInt(i / 2)) And (nRowNum / 2 = CInt(nRowNum / 2)) Then
                                        AuxString = "DEMO Version"
                                    End If
                                End If

                                If IsNumeric(Trim(AuxString)) Then cellType = XLSCreate.XLS_Create.ValueTypes.xlsnumber Else cellType = XLSCreate.XLS_Create.ValueTypes.xlsText
                                oExcel.WriteValue(cellType, XLSCreate.XLS_Create.CellFont.xlsFont0, XLSCreate.XLS_Create.CellAlignment.xlsLeftAlign, XLSCreate.XLS_Create.CellHiddenLocked.xlsNormal, nRowNum, j, AuxString, nCellFormat)

                                j = j + 1
                            End If
                        Next
                        nRowNum = nRowNum + 1
                        ' The recursion follows the relation nesting, and each call returns the
                        ' next free row for the following sibling.
                        nRowNum = WriteExcelChildRows(DR.ChildTable, DRt2, oExcel, nRowNum, nLevel + 1)
                    Next

                Next
            End With
            Return nRowNum
        Catch ex As Exception
            ' On error, the row reached so far is returned, so the caller goes on writing beneath
            ' it.
            Return nRowNum
        End Try

    End Function
End Class
End Namespace
