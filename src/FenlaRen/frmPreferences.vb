Namespace FenlaRen
Public Class frmPreferences

    Private GlobFunc As New FenlaRen.GlobFunctions

    ' The grid colours that Reset brings back: the defaults of Form1_Load.
    Private Const AltBckColor As String = "-2894893"
    Private Const TtlForColor As String = "-8689426"
    Private Const ForColor As String = "-12042869"
    Private Const TitleBckColor As String = "-1644806"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler btnOk.Click, AddressOf btnOk_Click
        AddHandler chbXSDvalid.CheckedChanged, AddressOf chbXSDvalid_CheckedChanged
    End Sub

    Private Sub frmPreferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chbTree.Checked = glbLcSh
        chbScript.Checked = glbLcSc
        TextBox1.Text = glbNmspcStr
        chbXSDvalid.Checked = glbXSDAtch
        chbXSDinside.Checked = glbXSDIn
        cbxUnicode.Text = glbXMLEncd
        ComboBox1.Text = glbXMLstndl
        txbxFirstTable.Text = glbXMLFrstTbl
        txbxFirstField.Text = glbXMLFrstFld
        ComboBox2.Text = glbXMLFldMp
        txbxValue.Text = glbXMLFldV
        chbFormat.Checked = glbFrmtVld
        chbFormat_CheckedChanged(chbFormat, e)
        txbxDTDlmt.Text = glbDTDelim
        lstbDateTime.SelectedIndex = glbDTFrmt
        btnBackColor.BackColor = GlobFunc.StringToColor(glbDGBackColor, False)
        btnForeColor.BackColor = GlobFunc.StringToColor(glbDGForeColor, False)
        btnTtlBackColor.BackColor = GlobFunc.StringToColor(glbDGTtlBackColor, False)
        btnTtlForeColor.BackColor = GlobFunc.StringToColor(glbDGTtlForeColor, False)
        btnAltBackColor.BackColor = GlobFunc.StringToColor(glbDGAltBackColor, False)
        chbAlter.Checked = glbDGAlternColors
        chbAlter_CheckedChanged(chbAlter, e)
    End Sub

    ''' <summary>
    ''' Keeps the edited values and saves them under the keys that Form1_Load reads.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        glbLcSh = chbTree.Checked
        glbLcSc = chbScript.Checked
        glbNmspcStr = TextBox1.Text
        glbXSDAtch = chbXSDvalid.Checked
        glbXSDIn = chbXSDinside.Checked
        glbXMLEncd = cbxUnicode.Text
        glbXMLstndl = ComboBox1.Text
        glbXMLFrstTbl = txbxFirstTable.Text
        glbXMLFrstFld = txbxFirstField.Text
        glbXMLFldMp = ComboBox2.Text
        glbXMLFldV = txbxValue.Text
        glbFrmtVld = chbFormat.Checked
        If chbFormat.Checked Then FormatErrMsg = chbErrMsg.Checked
        glbDTDelim = txbxDTDlmt.Text
        glbDTFrmt = lstbDateTime.SelectedIndex
        glbDGBackColor = GlobFunc.ColorToString(btnBackColor.BackColor)
        glbDGForeColor = GlobFunc.ColorToString(btnForeColor.BackColor)
        glbDGTtlBackColor = GlobFunc.ColorToString(btnTtlBackColor.BackColor)
        glbDGTtlForeColor = GlobFunc.ColorToString(btnTtlForeColor.BackColor)
        glbDGAltBackColor = GlobFunc.ColorToString(btnAltBackColor.BackColor)
        glbDGAlternColors = chbAlter.Checked

        SaveSetting("RenmeVex", "Schema", "LocateSchema", IIf(glbLcSh, "1", "0"))
        SaveSetting("RenmeVex", "Schema", "LocateScript", IIf(glbLcSc, "1", "0"))
        SaveSetting("RenmeVex", "Schema", "NamespaceName", glbNmspcStr)
        SaveSetting("RenmeVex", "Schema", "XSDvalid", IIf(glbXSDAtch, "1", "0"))
        SaveSetting("RenmeVex", "Schema", "XSDinside", IIf(glbXSDIn, "1", "0"))
        SaveSetting("RenmeVex", "XMLDeclaration", "XMLEncoding", glbXMLEncd)
        SaveSetting("RenmeVex", "XMLDeclaration", "XMLStandalone", glbXMLstndl)
        SaveSetting("RenmeVex", "XMLDeclaration", "XMLFirstTable", glbXMLFrstTbl)
        SaveSetting("RenmeVex", "XMLDeclaration", "XMLFirstField", glbXMLFrstFld)
        SaveSetting("RenmeVex", "XMLDeclaration", "XMLFieldMapp", glbXMLFldMp)
        SaveSetting("RenmeVex", "XMLDeclaration", "XMLFieldValue", glbXMLFldV)
        SaveSetting("RenmeVex", "Options", "FormatValidation", IIf(glbFrmtVld, "1", "0"))
        SaveSetting("RenmeVex", "Options", "FormatErrMsg", IIf(glbFrmtVMsg, "1", "0"))
        SaveSetting("RenmeVex", "Options", "DTDelimiter", glbDTDelim)
        SaveSetting("RenmeVex", "Options", "DateTimeFormat", CStr(glbDTFrmt))
        SaveSetting("RenmeVex", "Options", "DataGridBackColor", glbDGBackColor)
        SaveSetting("RenmeVex", "Options", "DataGridForeColor", glbDGForeColor)
        SaveSetting("RenmeVex", "Options", "DataGridTtlBackColor", glbDGTtlBackColor)
        SaveSetting("RenmeVex", "Options", "DataGridTtlForeColor", glbDGTtlForeColor)
        SaveSetting("RenmeVex", "Options", "DataGridAltBackColor", glbDGAltBackColor)
        SaveSetting("RenmeVex", "Options", "AlternateColors", IIf(glbDGAlternColors, "1", "0"))
        SaveSetting("RenmeVex", "XSLSetup", "GridFont", GridFontName)
        SaveSetting("RenmeVex", "XSLSetup", "GridFontStyle", GridFontStyle)
        SaveSetting("RenmeVex", "XSLSetup", "GridFontSize", GridFontSize)
        Me.Close()
    End Sub

    ''' <summary>
    ''' A demo copy does not validate against the schema (Form1_Load keeps it off), so there the
    ''' box cannot be checked.
    ''' </summary>
    Private Sub chbXSDvalid_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If glbDemo Then chbXSDvalid.Checked = False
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
            chbErrMsg.Checked = FormatErrMsg
        End If
    End Sub

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click, btnTtlBackColor.Click, btnForeColor.Click, btnTtlForeColor.Click, btnAltBackColor.Click
        ColorDialog1.Color = sender.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            sender.BackColor = ColorDialog1.Color
        Else : Exit Sub
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        btnBackColor.BackColor = GlobFunc.StringToColor("-1", False)
        btnAltBackColor.BackColor = GlobFunc.StringToColor(AltBckColor, False)
        btnTtlForeColor.BackColor = GlobFunc.StringToColor(TtlForColor, False)
        btnForeColor.BackColor = GlobFunc.StringToColor(ForColor, False)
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
                .Font = New Font(GridFontName, CInt(GridFontSize), ttvSettings.FontValue(GridFontStyle))
                .ShowDialog()
                GridFontName = .Font.Name
                GridFontStyle = .Font.Style.ToString
                GridFontSize = CStr(CInt(.Font.Size))
            End With
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

End Class
End Namespace
