Namespace FenlaRen
Public Class frmFilterDate
    Public Xpresn As String

    Public Sub New()
        InitializeComponent()
        AddHandler btnFilter.Click, AddressOf Button_Click
        AddHandler btnClear.Click, AddressOf Button_Click
        AddHandler btnClose.Click, AddressOf Button_Click
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
            'processa expressão passada para o form
            Dim condition As String
            If InStr(Xpresn, AppText.Literals.ConditionJoiner) > 0 Then
                condition = Mid(Xpresn, 1, InStr(Xpresn, AppText.Literals.ConditionJoiner) - 1)
            Else
                condition = Xpresn
            End If
            ComboBox1.Text = Mid(condition, 1, InStr(condition, "^|^") - 1)
            TextBox1.Text = Replace(Mid(condition, InStr(condition, "^|^") + 3), "'", "")
            If InStr(Xpresn, AppText.Literals.ConditionJoiner) > 0 Then
                condition = Mid(Xpresn, InStr(Xpresn, AppText.Literals.ConditionJoiner) + 5)
                ComboBox2.Text = Mid(condition, 1, InStr(condition, "^|^") - 1)
                TextBox2.Text = Replace(Mid(condition, InStr(condition, "^|^") + 3), "'", "")
            End If
        End If
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case DirectCast(sender, XPButton).Name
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
                    Xpresn = ComboBox1.Text & "^|^'" & TextBox1.Text & "'"
                    If ComboBox2.Text <> "" AndAlso TextBox2.Text <> "" Then
                        Xpresn = Xpresn & AppText.Literals.ConditionJoiner & ComboBox2.Text & "^|^'" & TextBox2.Text & "'"
                    End If
                End If
                Close()
        End Select
    End Sub

End Class
End Namespace
