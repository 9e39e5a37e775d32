Namespace FenlaRen
Public Class frmAccessFormats
    Public Result As Boolean
    Public format As String

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click, btnCancel.Click
        If sender Is btnOk Then
            Result = True
            If r95.Checked Then
                format = "95"
            ElseIf r97.Checked Then
                format = "97"
            ElseIf r2000.Checked Then
                format = "00"
            ElseIf r2003.Checked Then
                format = "03"
            End If
        End If
        Me.Close()
    End Sub

    Private Sub frmAccessFormats_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        r2000.Select()
    End Sub

End Class
End Namespace
