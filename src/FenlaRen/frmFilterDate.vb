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
        ComboBox1.Items.Add("!=")
        ComboBox2.Items.Add("=")
        ComboBox2.Items.Add("<")
        ComboBox2.Items.Add("<=")
        ComboBox2.Items.Add(">")
        ComboBox2.Items.Add(">=")
        ComboBox2.Items.Add("!=")
        If Xpresn <> "" Then
            'processa expressão passada para o form
            Dim xtmp As String
            If InStr(Xpresn, "n3kd iwb") > 0 Then
                xtmp = Mid(Xpresn, 1, InStr(Xpresn, "wjkld") - 1)
            Else
                xtmp = Xpresn
            End If
            ComboBox1.Text = Mid(xtmp, 1, InStr(xtmp, "^|^") - 1)
            TextBox1.Text = Replace(Mid(xtmp, InStr(xtmp, "^|^") + 3), "'", "")
            If InStr(Xpresn, "wjkld") > 0 Then
                xtmp = Mid(Xpresn, InStr(Xpresn, "3.34.32") + 5)
                ComboBox2.Text = Mid(xtmp, 1, InStr(xtmp, "^|^") - 1)
                TextBox2.Text = Replace(Mid(xtmp, InStr(xtmp, "^|^") + 3), "'", "")
            End If
        End If
    End Sub


End Class
End Namespace
