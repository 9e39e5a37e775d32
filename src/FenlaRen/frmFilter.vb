Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Namespace FenlaRen
Public Class frmFilter

  Public Title As String
  Public sConn As String
  Public tableName As String
  Public Filtered As Boolean
  Public dGrid As DataGrid
  Public tblGrid, tbl, tblXtra As DataTable
  Public strCondition As String

  Private Sub frmFilter_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    'строим однострочные таблицы условий по видимым столбцам таблицы грида
    Dim glb As New GlobFunctions
    Dim distinct As New DataTableDistinct
    Dim style As New DataGridTableStyle
    Dim column As DataColumn
    If Title <> "" Then Text = Title
    GroupBox1.Text = tableName
    tbl = New DataTable(tblGrid.TableName)
    tblXtra = New DataTable(tblGrid.TableName)
    style.MappingName = tbl.TableName
    For Each column In tblGrid.Columns
      If column.ColumnMapping <> MappingType.Hidden Then
        tbl.Columns.Add(column.ColumnName, column.DataType)
        tblXtra.Columns.Add(column.ColumnName, GetType(String))
        Dim colStyle As DataGridTextBoxColumn = Nothing
        Select Case glb.ColumnDataType(column.DataType.Name)
          Case 2
            Dim dateColumn As New DataGridXPButtonColumn
            AddHandler dateColumn.Click, AddressOf DateColumn_Click
            colStyle = dateColumn
          Case 4, 5
          Case Else
            Dim comboColumn As New DataGridComboBoxColumn
            For Each value As DataRow In distinct.SelectDistinct(tblGrid, column.ColumnName).Rows
              If Not IsDBNull(value(0)) Then comboColumn.Items.Add(value(0))
            Next
            If glb.ColumnDataType(column.DataType.Name) < 2 Then
              AddHandler comboColumn.Click, AddressOf ComboBoxColumn_Click
            Else
              AddHandler comboColumn.Click, AddressOf NumericColumn_Click
            End If
            colStyle = comboColumn
        End Select
        If Not colStyle Is Nothing Then
          colStyle.MappingName = column.ColumnName
          colStyle.HeaderText = column.ColumnName
          colStyle.Width = 110
          style.GridColumnStyles.Add(colStyle)
        End If
      End If
    Next
    tbl.Rows.Add(tbl.NewRow)
    tblXtra.Rows.Add(tblXtra.NewRow)
    DataGrid1.TableStyles.Add(style)
    DataGrid1.DataSource = tbl
  End Sub

  Private Sub ComboBoxColumn_Click(ByVal sender As Object, ByVal e As EventArgs)
    'процедура - обработчик нажатия кнопки выбора условия фильтрации
    'выводит форму для задания фильтрации по столбцу
    Dim col As DataGridComboBoxColumn
    Dim nf As frmFilterString

    Try
      col = CType(sender, DataGridComboBoxColumn)
      nf = New frmFilterString
      With nf
        .Text = "Фильтр по столбцу " & col.MappingName & " (Строка)"
        .Xpresn = tblXtra.Rows.Item(0).Item(col.MappingName).ToString
        .ShowDialog()
        tblXtra.Rows.Item(0).Item(col.MappingName) = .Xpresn
        showCondition()
      End With
    Catch ex As Exception

    End Try
  End Sub

  Private Sub DateColumn_Click(ByVal sender As DataGridXPButtonColumn, ByVal colName As String, ByVal cellValue As String)
    Dim nf As frmFilterDate
    Try
      nf = New frmFilterDate
      With nf
        .Text = "Фильтр по столбцу " & colName & " (Дата)"
        .Xpresn = tblXtra.Rows.Item(0).Item(colName).ToString
        .ShowDialog()
        tblXtra.Rows.Item(0).Item(colName) = .Xpresn
        showCondition()
      End With
    Catch ex As Exception
    End Try
  End Sub

  Private Sub NumericColumn_Click(ByVal sender As Object, ByVal e As EventArgs)
    'процедура - обработчик нажатия кнопки выбора условия фильтрации
    'выводит форму для задания фильтрации по столбцу
    Dim col As DataGridComboBoxColumn
    Dim nf As frmFilterNumeric

    Try
      col = CType(sender, DataGridComboBoxColumn)
      nf = New frmFilterNumeric
      With nf
        .Text = "Фильтр по столбцу " & col.MappingName & " (Число)"
        .Xpresn = tblXtra.Rows.Item(0).Item(col.MappingName).ToString
        .ShowDialog()
        tblXtra.Rows.Item(0).Item(col.MappingName) = .Xpresn
        showCondition()
      End With
    Catch ex As Exception

    End Try
  End Sub

  Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click, btnFilter.Click, btnClose.Click
    'В зависимости от того, какая кнопка нажата, открываем HELP или закрываем форму фильтров с принятием или отменой установленных фильтров

    If RestrictedMode Then
      Dim fm As New frmAbout
      With fm
        .Title = Version
        .txtMsg = FilterDemoMessage
        .Sound = 1024
        .ShowDialog()
        .Dispose()
      End With
      Me.Close()
      Exit Sub
    End If
    Dim btn As XPButton
    Try
      btn = sender
      If btn.Name = "btnHelp" Then
        Dim objHelp As New HelpSystem
        objHelp.Activate(TB_FILTER)
        Exit Sub
      ElseIf btn.Name = "btnFilter" Then
        Dim row As DataRow
        row = tbl.Rows(0)
        Dim column As DataColumn
        For Each column In tbl.Columns
          If row.Item(column).ToString <> "" Then
            Filtered = True
            Exit For
          End If
        Next
        If Filtered = False Then
          With tblXtra
            row = .Rows(0)
            For Each column In tblXtra.Columns
              If row.Item(column).ToString <> "" Then
                Filtered = True
                Exit For
              End If
            Next
          End With
        End If
        showCondition()
      End If
    Catch ex As Exception
    End Try
    Me.Close()
  End Sub

  Private Sub DataGrid1_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles DataGrid1.Leave, DataGrid1.CurrentCellChanged
    showCondition()
  End Sub

  Private Sub showCondition()
    'процедура отображения условий фильтрации
    Dim strColumn, strColumn2, strSQL, str As String
    Dim glb As GlobFunctions
    glb = New GlobFunctions
    Dim column As DataColumn
    Dim dt As DataTable
    strSQL = ""
    dt = DataGrid1.DataSource
    strCondition = ""
    Try
      'В этом цикле формируем условия фильтрации для сохраненных записей отбора и для SQL запросов
      For Each column In dt.Columns
        If column.ColumnMapping <> MappingType.Hidden Then
          If dt.Rows(0).Item(column).ToString <> "" Then
            strColumn = column.ColumnName & " = "
            Select Case glb.ColumnDataType(Mid(dt.Rows(0).Item(column).GetType.ToString, 8))
              Case Is < 2   '' строковые
                strColumn = strColumn & "'" & Replace(dt.Rows(0).Item(column), "'", "''") & "'"
              Case 2      '' дата
                ' 11/27/02
                With CDate(dt.Rows(0).Item(column))
                  strColumn = strColumn & "'" & .Month.ToString & "/" & .Day.ToString & "/" & .Year.ToString & "'"
                End With
              Case 3      '' - числовые
                strColumn = strColumn & dt.Rows(0).Item(column).ToString
              Case 4, 5
              Case Is > 5
                strColumn = strColumn & dt.Rows(0).Item(column).ToString
            End Select
            strCondition = strCondition & strColumn & " And "
          End If
        End If
      Next

      If strCondition = "" Then
        RichTextBox1.Text = String.Empty
      Else
        strCondition = Mid(strCondition, 1, Len(strCondition) - 5)
        RichTextBox1.Text = strCondition
      End If

      ' записи отбора
      For Each column In tblXtra.Columns
        If column.ColumnMapping <> MappingType.Hidden Then
          If tblXtra.Rows(0).Item(column).ToString <> "" Then
            If tblXtra.Rows(0).Item(column).ToString.Substring(0, 1) = "#" Then
              str = tblXtra.Rows(0).Item(column).ToString.Substring(1)
            Else
              str = tblXtra.Rows(0).Item(column).ToString
            End If
            strColumn2 = column.ColumnName & Replace(Replace(str, "^|^", " "), AppText.Literals.ConditionJoiner, " AND " & column.ColumnName & " ")
            strSQL = strSQL & strColumn2 & " AND "
          End If
        End If
      Next
      If strSQL <> "" Then
        strCondition = IIf(strCondition = "", "", strCondition & " AND ") + Mid(strSQL, 1, Len(strSQL) - 5)
        RichTextBox1.Text = strCondition
      End If
    Catch
    End Try
  End Sub

End Class
Public Class DataTableDistinct
  Function SelectDistinct(ByVal SourceTable As DataTable, ByVal FieldName As String) As DataTable
    Dim Table As New DataTable

    Dim LastValue As Object = Nothing
    Try
      'Build a "Distinct List Table"
      Table.Columns.Add(FieldName, SourceTable.Columns(FieldName).DataType)

      'Add added rows to the distinct list
      For Each dr As DataRow In SourceTable.Select("", FieldName)
        If LastValue Is Nothing OrElse Not (ByVal1IsEqualToByVal2(LastValue, dr(FieldName))) Then
          LastValue = dr(FieldName)
          Table.Rows.Add(New Object() {LastValue})
        End If
      Next
    Catch
      Table = New DataTable()
    End Try
    Return Table
  End Function

  Private Function ByVal1IsEqualToByVal2(ByVal Value1 As Object, ByVal Value2 As Object) As Boolean
    Dim blnValuesAreEqual As Boolean
    If Value1 Is DBNull.Value And Value2 Is DBNull.Value Then 'Both are DBNull.Value
      blnValuesAreEqual = True
    ElseIf (Value1 Is DBNull.Value Or Value2 Is DBNull.Value) Then 'Only one is DBNull.Value
      blnValuesAreEqual = False
    Else 'Compare Value1 with Value2
      blnValuesAreEqual = (Value1 = Value2)
    End If
    Return blnValuesAreEqual
  End Function
End Class
End Namespace
