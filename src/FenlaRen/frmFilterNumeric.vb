Namespace FenlaRen
Public Class frmFilterNumeric

    Public Xpresn As String

    Private Sub frmFilterNumeric_Load(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fld As String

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

            If InStr(Xpresn, AppText.Literals.JoinCheckFirst) > 0 Then
                fld = Mid(Xpresn, 1, InStr(Xpresn, AppText.Literals.JoinCutFirst) - 1)
            Else
                fld = Xpresn
            End If

            ComboBox1.Text = Mid(fld, 1, InStr(fld, "^|^") - 1)
            TextBox1.Text = Mid(fld, InStr(fld, "^|^") + 3)

            If InStr(Xpresn, AppText.Literals.JoinCheckSecond) > 0 Then
                fld = Mid(Xpresn, InStr(Xpresn, AppText.Literals.JoinSkipSecond) + 5)
                ComboBox2.Text = Mid(fld, 1, InStr(fld, "^|^") - 1)
                TextBox2.Text = Mid(fld, InStr(fld, "^|^") + 3)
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
