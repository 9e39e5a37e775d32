Namespace FenlaRen
Public Class frmPreferences

    Private GlobFunc As New FenlaRen.GlobFunctions

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler btnOk.Click, AddressOf btnOk_Click
        AddHandler chbXSDvalid.CheckedChanged, AddressOf chbXSDvalid_CheckedChanged
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim NewHelp As FenlaRen.HelpSystem
        NewHelp = New FenlaRen.HelpSystem
        NewHelp.Activate("")
    End Sub

    Private Sub chbFormat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbFormat.CheckedChanged
        If chbFormat.Checked = False Then
            chbErrMsg.Enabled = False
            chbErrMsg.Checked = False
        Else
            chbErrMsg.Enabled = True
            chbErrMsg.Checked = DTDErrMsg
        End If
    End Sub

    Private Sub btnTtlBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click, btnTtlBackColor.Click, btnForeColor.Click, btnAltForeColor.Click, btnAltBackColor.Click
        ColorDialog1.Color = sender.Color
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            sender.Color = ColorDialog1.Color
        Else : Exit Sub
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        btnBackColor.BackColor = GlobFunc.StringToColor("-1", False)
        btnAltBackColor.BackColor = GlobFunc.StringToColor(AltBckColor, False)
        btnAltForeColor.BackColor = GlobFunc.StringToColor(AltForColor, False)
        btnForeColor.BackColor = GlobFunc.StringToColor(FrmColor, False)
        btnTtlBackColor.BackColor = GlobFunc.StringToColor(TitleBckColor, False)
        chbAlter.Checked = True
    End Sub

    Private Sub chbAlter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAlter.CheckedChanged
        btnAltBackColor.Enabled = chbAlter.Checked
        Label10.Enabled = chbAlter.Checked
    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim ttvSettings As FenlaRen.DBTreeView

        Try
            ttvSettings = New FenlaRen.DBTreeView

            With Me.FontDialog1
                .Font = New Font(DTDFont, CInt(DTDFntSz), ttvSettings.FontValue(DTDFntStyl))
                .ShowDialog()
                DTDFont = .Font.Name
                DTDFntStyl = .Font.Style.ToString
                DTDFntSz = CStr(CInt(.Font.Size))
            End With
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

End Class
End Namespace
