Imports System.Windows.Forms
Imports FenlaRen

Namespace FenlaRen
Public Class frmTableDesign

    Public TableName As String
    Public DBDataSet As DataSet
    Public strConnect As String
    Public bCreateTable As Boolean
    Public Updated As Boolean
    Public Relation As String
    Public AssignXSD2XML As Boolean

    Private dtAttributes As DataTable
    Private dtChildrens As DataTable
    Private dtFields As DataTable
    Private dtTableConstraint As DataTable

    Private oFunctions As GlobFunctions

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        UpdateTable(False)
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        UpdateTable(True)
    End Sub

    Private Sub frmTableDesign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        oFunctions = New GlobFunctions
        ' The grid's DataMember may be a relation's path; it names the table shown.
        If Not bCreateTable Then TableName = oFunctions.RightGridTableName(TableName, DBDataSet)
        FillFields()
    End Sub

    ''' <summary>
    ''' Lists the table's columns with their names, types and mappings; the columns that join it to
    ''' other tables are not listed and are kept as they are.
    ''' </summary>
    Private Sub FillFields()
        Dim col As DataColumn
        dtFields = New DataTable("Fields")
        dtFields.Columns.Add("Name", GetType(String))
        dtFields.Columns.Add("Type", GetType(String)).DefaultValue = "String"
        dtFields.Columns.Add("Mapping", GetType(String)).DefaultValue = glbXMLFldMp
        dtFields.Columns.Add("Column", GetType(String)).ColumnMapping = MappingType.Hidden
        If DBDataSet.Tables.Contains(TableName) Then
            For Each col In DBDataSet.Tables(TableName).Columns
                If Not IsKeyColumn(col) Then dtFields.Rows.Add(col.ColumnName, col.DataType.Name, col.ColumnMapping.ToString, col.ColumnName)
            Next
        End If
        dtFields.AcceptChanges()
        Label1.Text = TableName
        DataGrid1.DataSource = dtFields
    End Sub

    Private Function IsKeyColumn(ByVal col As DataColumn) As Boolean
        Dim rel As DataRelation
        For Each rel In col.Table.ChildRelations
            If Array.IndexOf(rel.ParentColumns, col) >= 0 Then Return True
        Next
        For Each rel In col.Table.ParentRelations
            If Array.IndexOf(rel.ChildColumns, col) >= 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Applies the design to the table in DBDataSet, first creating it, nested in the table named
    ''' by Relation, when bCreateTable is set; then sets Updated. Closes unless StayOpen is set.
    ''' </summary>
    Private Sub UpdateTable(ByVal StayOpen As Boolean)
        Dim tbl As DataTable
        Dim col As DataColumn
        Dim design() As DataRow
        Dim row As DataRow
        Dim created As Boolean
        Try
            BindingContext(dtFields).EndCurrentEdit()
            created = bCreateTable AndAlso Not DBDataSet.Tables.Contains(TableName)
            If created Then DBDataSet.Tables.Add(TableName)
            tbl = DBDataSet.Tables(TableName)
            Updated = True
            design = dtFields.Select("Name <> ''")
            For Each col In New ArrayList(tbl.Columns)
                If Not IsKeyColumn(col) AndAlso dtFields.Select("Column = '" & Replace(col.ColumnName, "'", "''") & "'").Length = 0 Then tbl.Columns.Remove(col)
            Next
            For Each row In design
                Dim colType As Type = Type.GetType("System." & Trim(row("Type") & ""), False, True)
                If colType Is Nothing Then colType = GetType(String)
                If IsDBNull(row("Column")) Then
                    col = tbl.Columns.Add(Trim(row("Name")), colType)
                Else
                    col = tbl.Columns(row("Column"))
                    If Not col.DataType Is colType Then col = ChangeType(col, colType)
                    col.ColumnName = Trim(row("Name"))
                End If
                col.ColumnMapping = [Enum].Parse(GetType(MappingType), Trim(row("Mapping") & ""), True)
            Next
            If created AndAlso DBDataSet.Tables.Contains(Relation) Then NestTable(DBDataSet.Tables(Relation), tbl)
        Catch ex As Exception
            MessageBox.Show(ex.Message, glbQstn, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        If StayOpen Then FillFields() Else Close()
    End Sub

    ''' <summary>
    ''' Nests child in parent as reading an XML file does: a hidden counter parent_Id in the parent,
    ''' the same column in the child, and the relation parent_child between them.
    ''' </summary>
    Private Sub NestTable(ByVal parent As DataTable, ByVal child As DataTable)
        Dim key As String = parent.TableName & "_Id"
        Dim i As Integer
        If Not parent.Columns.Contains(key) Then
            With parent.Columns.Add(key, GetType(Integer))
                .ColumnMapping = MappingType.Hidden
                For i = 0 To parent.Rows.Count - 1
                    parent.Rows(i)(key) = i
                Next
                .AutoIncrementSeed = parent.Rows.Count
                .AutoIncrement = True
            End With
        End If
        child.Columns.Add(key, GetType(Integer)).ColumnMapping = MappingType.Hidden
        DBDataSet.Relations.Add(parent.TableName & "_" & child.TableName, parent.Columns(key), child.Columns(key)).Nested = True
    End Sub

    ''' <summary>
    ''' Puts a column of the new type in the old one's place with its values converted; a value
    ''' that does not convert stops the change and leaves the column as it was.
    ''' </summary>
    Private Function ChangeType(ByVal col As DataColumn, ByVal NewType As Type) As DataColumn
        Dim tbl As DataTable = col.Table
        Dim NewCol As DataColumn = tbl.Columns.Add(col.ColumnName & "_" & NewType.Name, NewType)
        Dim row As DataRow
        Try
            For Each row In tbl.Rows
                row(NewCol) = row(col)
            Next
        Catch
            tbl.Columns.Remove(NewCol)
            Throw
        End Try
        NewCol.SetOrdinal(col.Ordinal)
        tbl.Columns.Remove(col)
        Return NewCol
    End Function

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim oHelp As New HelpSystem
        oHelp.Activate(CreateNewTable)
    End Sub

    Private Sub btnAssignXSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignXSD.Click
        AssignXSD2XML = True
        Close()
    End Sub

End Class
End Namespace
