Namespace FenlaRen
Public Class frmFilterString

    Public Xpresn As String

    Private Sub frmFilterString_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.AddRange(New String() {"=", "<", "<=", ">", ">=", "<>"})
        If Xpresn <> "" Then
            'the value is quoted, with each quote inside it doubled
            ComboBox1.Text = Mid(Xpresn, 1, InStr(Xpresn, "^|^") - 1)
            TextBox1.Text = Replace(Mid(Xpresn, InStr(Xpresn, "^|^") + 4, Len(Xpresn) - InStr(Xpresn, "^|^") - 4), "''", "'")
        End If
    End Sub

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
                        Xpresn = ComboBox1.Text & "^|^'" & Replace(TextBox1.Text, "'", "''") & "'"
                    End If

                    Close()
            End Select

        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
