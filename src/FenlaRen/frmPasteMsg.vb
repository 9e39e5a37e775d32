Namespace FenlaRen

Public Class frmPasteMsg

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Result As Integer

    Private Sub OnClickBefore(ByVal sender As Object, ByVal e As EventArgs) Handles btnBefore.Click
        Me.Result = 1
        Me.Close()
    End Sub

    Private Sub OnClickAfter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAfter.Click
        Me.Result = 2
        Me.Close()
    End Sub

    Private Sub OnClickCancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Result = 3
        Me.Close()
    End Sub

    Private Sub OnClickLoading(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.btnBefore.Select()
    End Sub
End Class

End Namespace
