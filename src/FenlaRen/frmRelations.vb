Namespace FenlaRen
Public Class frmRelations
    Inherits System.Windows.Forms.Form
    Public DBDataSet As DataSet
    Public Updated As Boolean
    Public AssignXSD2XML As Boolean

    Private Sub frmRelations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillTreeView()
    End Sub

    Private Sub FillTreeView()
        Try
            TreeView1.Nodes.Clear()

            Dim MainNode As New TreeNode(RelationsTexts.Dataset)
            TreeView1.Nodes.Add(MainNode)

            Dim TableNode As TreeNode
            Dim dt As DataTable
            For Each dt In DBDataSet.Tables
                If dt.ParentRelations.Count = 0 Then
                    TableNode = New TreeNode(dt.TableName)
                    TreeView1.Nodes(0).Nodes.Add(TableNode)
                    FillNode(dt, TableNode)
                End If
            Next
            TreeView1.ExpandAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FillNode(ByVal tbl As DataTable, ByVal NodeToFill As TreeNode)
        Try
            Dim MyDataRelation As DataRelation
            For Each MyDataRelation In tbl.ChildRelations
                Dim ChildNode As New TreeNode(MyDataRelation.ChildTable.TableName)
                NodeToFill.Nodes.Add(ChildNode)
                FillNode(MyDataRelation.ChildTable, ChildNode)
            Next
        Catch ex As Exception

        End Try
    End Sub

#Region " TreeView Menu "

    Private Sub frmRelations_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        btnOk.Left = (Panel1.Width / 2) - btnOk.Width - 30
        btnHelp.Left = (Panel1.Width / 2) + 30
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim hs As New HelpSystem
        hs.Activate(RelationsTexts.HelpTopic)
    End Sub

    Private Sub menuTreeDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuTreeDesign.Click, TreeView1.DoubleClick
        Try
            Dim tvStr As String = TreeView1.SelectedNode.Text
        Catch
            Exit Sub
        End Try

        If TreeView1.SelectedNode Is TreeView1.Nodes(0) Then Exit Sub
        Try
            Dim frmEdit As New frmTableDesign
            With frmEdit
                .TableName = TreeView1.SelectedNode.Text
                .DBDataSet = DBDataSet
                .ShowDialog()
                If Updated = False Then Updated = .Updated
                If .AssignXSD2XML = True Then
                    AssignXSD2XML = .AssignXSD2XML
                    Me.Close()
                End If
            End With

            If Updated Then FillTreeView()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub menuTreeAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuTreeAdd.Click
        Dim tvStr As String
        Try
            tvStr = TreeView1.SelectedNode.Text
        Catch
            Exit Sub
        End Try

        Try
            Dim Wizard As New frmNewTable
            Wizard.DBDataSet = DBDataSet
            Wizard.fromRelations = TreeView1.SelectedNode.Text
            Wizard.ShowDialog()
            If Wizard.Result = True Then
                Dim frmDesign As New frmTableDesign
                With frmDesign
                    .bCreateTable = True
                    .DBDataSet = DBDataSet
                    .TableName = Wizard.tblName
                    .Relation = TreeView1.SelectedNode.Text
                    .ShowDialog()
                    If Updated = False Then Updated = .Updated
                    If .AssignXSD2XML = True Then
                        AssignXSD2XML = .AssignXSD2XML
                        Me.Close()
                    End If
                End With
                If Updated Then FillTreeView()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                menuTreeDesign.PerformClick()
            ElseIf e.KeyCode = Keys.Delete Then
                menuTreeDelete.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
End Namespace
