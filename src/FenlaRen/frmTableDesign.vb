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
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateTable(False)
    End Sub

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
