Namespace FenlaRen
Public Class frmFilterNumeric

    Public Xpresn As String

    Private Sub frmFilterNumeric_Load(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles MyBase.Load
        Dim condition As String

        ComboBox1.Items.Add("=")
        ComboBox1.Items.Add("<")
        ComboBox1.Items.Add("<=")
        ComboBox1.Items.Add(">")
        ComboBox1.Items.Add(">=")
        ComboBox1.Items.Add("<>")

        ComboBox2.Items.Add("=")
        ComboBox2.Items.Add("<")
        ComboBox2.Items.Add("<=")
        ComboBox2.Items.Add(">")
        ComboBox2.Items.Add(">=")
        ComboBox2.Items.Add("<>")

        If Xpresn <> "" Then

            If InStr(Xpresn, AppText.Literals.ConditionJoiner) > 0 Then
                condition = Mid(Xpresn, 1, InStr(Xpresn, AppText.Literals.ConditionJoiner) - 1)
            Else
                condition = Xpresn
            End If

            ComboBox1.Text = Mid(condition, 1, InStr(condition, "^|^") - 1)
            TextBox1.Text = Mid(condition, InStr(condition, "^|^") + 3)

            If InStr(Xpresn, AppText.Literals.ConditionJoiner) > 0 Then
                condition = Mid(Xpresn, InStr(Xpresn, AppText.Literals.ConditionJoiner) + 5)
                ComboBox2.Text = Mid(condition, 1, InStr(condition, "^|^") - 1)
                TextBox2.Text = Mid(condition, InStr(condition, "^|^") + 3)
            End If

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
                    ComboBox2.Text = ""
                    TextBox2.Text = ""

                Case AppText.Literals.FilterButtonName
                    Xpresn = ""

                    If ComboBox1.Text <> "" AndAlso TextBox1.Text <> "" Then
                        Xpresn = ComboBox1.Text & "^|^" & TextBox1.Text

                        If ComboBox2.Text <> "" AndAlso TextBox2.Text <> "" Then
                            Xpresn = Xpresn & AppText.Literals.ConditionJoiner & _
                              ComboBox2.Text & "^|^" & TextBox2.Text
                        End If

                    End If

                    Close()

            End Select

        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
