Namespace FenlaRen

Public Class frmColumns

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Result As Boolean

    Private Sub OnClickClose(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub OnKeyDownName(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            Result = False
            Me.Close()
        End If
    End Sub

    Private Sub OnKeyDownCombo(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            Result = False
            Me.Close()
        End If
    End Sub

    Private Sub OnKeyDownValue(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txbxValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            Result = False
            Me.Close()
        End If
    End Sub

    Private Sub OnClickCancel(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Result = False
        Me.Close()
    End Sub
End Class

End Namespace
