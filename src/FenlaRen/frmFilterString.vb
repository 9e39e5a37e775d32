Namespace FenlaRen
Public Class frmFilterString

    Public Xpresn As String

    Private Sub btnClick(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnClear.Click, btnFilter.Click, btnClose.Click
        Try
            Dim btnSender As XPButton = DirectCast(sender, XPButton)

            Select Case btnSender.Name
                Case AppText.Literals.CloseButtonName
                    Close()

                Case AppText.Literals.ClearButtonName
                    ComboBox1.Text = ""
                    TextBox1.Text = ""

                Case AppText.Literals.FilterButtonName
                    Xpresn = ""

                    If ComboBox1.Text <> "" AndAlso TextBox1.Text <> "" Then
                        Xpresn = ComboBox1.Text & "^|^" & TextBox1.Text
                    End If

                    Close()
            End Select

        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
