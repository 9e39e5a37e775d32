Namespace FenlaRen
Public Class frmNewTable

    Inherits System.Windows.Forms.Form
    Public DBDataSet As DataSet
    Public tblName As String
    Public Relation As String
    Public fromRelations As String
    Public Result As Boolean

    Private Sub frmNewTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tbl As DataTable
        Dim tnode As TreeNode, x As Exception
        If fromRelations = String.Empty Then
            Try
                tnode = New TreeNode(msg.oRoot)
                TreeView1.Nodes.Add(tnode)
                For Each tbl In DBDataSet.Tables
                    If tbl.ParentRelations.Count = 0 Then
                        tnode = New TreeNode(tbl.TableName)
                        TreeView1.Nodes(0).Nodes.Add(tnode)
                        AddChildNode(tbl, tnode)
                    End If
                Next
                TreeView1.ExpandAll()
            Catch x
            End Try
        Else
            TreeView1.Visible = False
            Label2.ForeColor = Color.DarkBlue
            Label2.Height = 40
            Label2.Text = msg.ChildOfTable + fromRelations + msg.SentenceEnd + _
                IIf(fromRelations = msg.One2One, "", msg.EachRowHolds) + msg.ManyRows + _
                IIf(fromRelations = msg.OneMany, msg.OneRow, "")
            With Label2
                .Top -= 10
            End With
            With btnOk
                .Top -= 110
            End With
            With btnCancel
                .Top -= 110
            End With
            With btnHelp
                .Top -= 110
            End With
            Me.Height -= 110
            With Panel1
                .Height -= 110
            End With
        End If
    End Sub

    Private Sub AddChildNode(ByVal tbl As DataTable, ByVal tnode As TreeNode)
        'Addision children node to the current node
        Dim dr As DataRelation, tn As TreeNode, x As Exception
        Try
            For Each dr In tbl.ChildRelations
                tn = New TreeNode(dr.ChildTable.TableName)
                tnode.Nodes.Add(tn)
                AddChildNode(dr.ChildTable, tn)
            Next
        Catch x
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim name As String = Trim(txbTblName.Text)
        If name = "" Then
            MessageBox.Show(msg.NoName, glbQstn, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf DBDataSet.Tables.Contains(name) Then
            MessageBox.Show(msg.TableExists & name, glbQstn, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            tblName = name
            'the root node stands for the data set itself: the new table gets no parent
            If Not TreeView1.SelectedNode Is Nothing AndAlso Not TreeView1.SelectedNode Is TreeView1.Nodes(0) Then
                Relation = TreeView1.SelectedNode.Text
            End If
            Result = True
            Me.Close()
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim oHelp As New HelpSystem
        oHelp.Activate(CreateNewTable)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
