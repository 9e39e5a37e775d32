Option Strict Off
Option Explicit On 
Namespace RenmeVex
Partial Public Class frmXSLSetup
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code"
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chbxMnemonicCodes = New System.Windows.Forms.CheckBox
        Me.pnlSeparator6 = New System.Windows.Forms.Panel
        Me.btnView = New XPButton
        Me.txtbxCellS = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtbxCellP = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtbxBorder = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.pnlBorderClrDrk = New System.Windows.Forms.Panel
        Me.btnBorderClrDrk = New XPButton
        Me.txtbxBorderClrDrk = New System.Windows.Forms.TextBox
        Me.pnlBorderClrLgt = New System.Windows.Forms.Panel
        Me.btnBorderClrLgt = New XPButton
        Me.txtbxBorderClrLgt = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.pnlBorderClr = New System.Windows.Forms.Panel
        Me.btnBorderClr = New XPButton
        Me.txtbxBorderClr = New System.Windows.Forms.TextBox
        Me.pnlBgClr = New System.Windows.Forms.Panel
        Me.btnBgClr = New XPButton
        Me.txtbxBgClr = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.pnlSeparator5 = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.pnlSeparator3 = New System.Windows.Forms.Panel
        Me.pnlEvenBClr = New System.Windows.Forms.Panel
        Me.btnEvenBClr = New XPButton
        Me.txtbxEvenBClr = New System.Windows.Forms.TextBox
        Me.pnlEvenFClr = New System.Windows.Forms.Panel
        Me.txtbxEvenStyle = New System.Windows.Forms.TextBox
        Me.txtbxEvenSize = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnEvenFClr = New XPButton
        Me.txtbxEvenFClr = New System.Windows.Forms.TextBox
        Me.btnEvenFont = New XPButton
        Me.txtbxEvenFont = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.pnlOddBClr = New System.Windows.Forms.Panel
        Me.btnOddBClr = New XPButton
        Me.txtbxOddBClr = New System.Windows.Forms.TextBox
        Me.pnlOddFClr = New System.Windows.Forms.Panel
        Me.txtbxOddStyle = New System.Windows.Forms.TextBox
        Me.txtbxOddSize = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnOddFClr = New XPButton
        Me.txtbxOddFClr = New System.Windows.Forms.TextBox
        Me.btnOddFont = New XPButton
        Me.txtbxOddFont = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.pnlSeparator2 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.pnlTitleBClr = New System.Windows.Forms.Panel
        Me.btnTitleBClr = New XPButton
        Me.txtbxTitleBClr = New System.Windows.Forms.TextBox
        Me.pnlTitleFClr = New System.Windows.Forms.Panel
        Me.txtbxTitleStyle = New System.Windows.Forms.TextBox
        Me.txtbxTitleSize = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnTitleFClr = New XPButton
        Me.txtbxTitleFClr = New System.Windows.Forms.TextBox
        Me.btnTitleFont = New XPButton
        Me.txtbxTitleFont = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlSeparator1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnHelp = New XPButton
        Me.btnCancel = New XPButton
        Me.btnOk = New XPButton
        Me.pnlSeparator4 = New System.Windows.Forms.Panel
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.chbxMnemonicCodes, Me.pnlSeparator6, Me.btnView, Me.txtbxCellS, Me.Label26, Me.txtbxCellP, Me.Label25, Me.txtbxBorder, Me.Label24, Me.pnlBorderClrDrk, Me.btnBorderClrDrk, Me.txtbxBorderClrDrk, Me.pnlBorderClrLgt, Me.btnBorderClrLgt, Me.txtbxBorderClrLgt, Me.Label22, Me.Label23, Me.pnlBorderClr, Me.btnBorderClr, Me.txtbxBorderClr, Me.pnlBgClr, Me.btnBgClr, Me.txtbxBgClr, Me.Label20, Me.Label21, Me.pnlSeparator5, Me.Label19, Me.pnlSeparator3, Me.pnlEvenBClr, Me.btnEvenBClr, Me.txtbxEvenBClr, Me.pnlEvenFClr, Me.txtbxEvenStyle, Me.txtbxEvenSize, Me.Label13, Me.btnEvenFClr, Me.txtbxEvenFClr, Me.btnEvenFont, Me.txtbxEvenFont, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.pnlOddBClr, Me.btnOddBClr, Me.txtbxOddBClr, Me.pnlOddFClr, Me.txtbxOddStyle, Me.txtbxOddSize, Me.Label7, Me.btnOddFClr, Me.txtbxOddFClr, Me.btnOddFont, Me.txtbxOddFont, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.pnlSeparator2, Me.Label12, Me.pnlTitleBClr, Me.btnTitleBClr, Me.txtbxTitleBClr, Me.pnlTitleFClr, Me.txtbxTitleStyle, Me.txtbxTitleSize, Me.Label6, Me.btnTitleFClr, Me.txtbxTitleFClr, Me.btnTitleFont, Me.txtbxTitleFont, Me.Label5, Me.Label4, Me.Label3, Me.Label2, Me.pnlSeparator1, Me.Label1, Me.btnHelp, Me.btnCancel, Me.btnOk, Me.pnlSeparator4})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(370, 359)
        Me.Panel1.TabIndex = 0
        '
        'chbxMnemonicCodes
        '
        Me.chbxMnemonicCodes.Location = New System.Drawing.Point(12, 302)
        Me.chbxMnemonicCodes.Name = "chbxMnemonicCodes"
        Me.chbxMnemonicCodes.Size = New System.Drawing.Size(344, 16)
        Me.chbxMnemonicCodes.TabIndex = 23
        Me.chbxMnemonicCodes.Text = "Transform Character Mnemonic Codes (x00N based)"
        '
        'pnlSeparator6
        '
        Me.pnlSeparator6.Location = New System.Drawing.Point(6, 296)
        Me.pnlSeparator6.Name = "pnlSeparator6"
        Me.pnlSeparator6.Size = New System.Drawing.Size(354, 1)
        Me.pnlSeparator6.BackColor = System.Drawing.Color.Silver
        Me.pnlSeparator6.TabIndex = 93
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.SystemColors.Window
        Me.btnView.ButtonTipText = ""
        Me.btnView.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnView.Image = Nothing
        Me.btnView.ImageAlign = XPButton.ImageAligns.Left
        Me.btnView.Location = New System.Drawing.Point(50, 268)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(59, 21)
        Me.btnView.TabIndex = 22
        Me.btnView.Text = "View"
        '
        'txtbxCellS
        '
        Me.txtbxCellS.Location = New System.Drawing.Point(80, 244)
        Me.txtbxCellS.Name = "txtbxCellS"
        Me.txtbxCellS.Size = New System.Drawing.Size(28, 20)
        Me.txtbxCellS.TabIndex = 17
        Me.txtbxCellS.Text = ""
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(10, 248)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(69, 16)
        Me.Label26.TabIndex = 90
        Me.Label26.Text = "Cell Spacing"
        '
        'txtbxCellP
        '
        Me.txtbxCellP.Location = New System.Drawing.Point(80, 221)
        Me.txtbxCellP.Name = "txtbxCellP"
        Me.txtbxCellP.Size = New System.Drawing.Size(28, 20)
        Me.txtbxCellP.TabIndex = 16
        Me.txtbxCellP.Text = ""
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(10, 226)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(69, 16)
        Me.Label25.TabIndex = 88
        Me.Label25.Text = "Cell Padding"
        '
        'txtbxBorder
        '
        Me.txtbxBorder.Location = New System.Drawing.Point(80, 198)
        Me.txtbxBorder.Name = "txtbxBorder"
        Me.txtbxBorder.Size = New System.Drawing.Size(28, 20)
        Me.txtbxBorder.TabIndex = 15
        Me.txtbxBorder.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(10, 202)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 16)
        Me.Label24.TabIndex = 86
        Me.Label24.Text = "Border width"
        '
        'pnlBorderClrDrk
        '
        Me.pnlBorderClrDrk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBorderClrDrk.Location = New System.Drawing.Point(312, 270)
        Me.pnlBorderClrDrk.Name = "pnlBorderClrDrk"
        Me.pnlBorderClrDrk.Size = New System.Drawing.Size(16, 15)
        Me.pnlBorderClrDrk.TabIndex = 85
        '
        'btnBorderClrDrk
        '
        Me.btnBorderClrDrk.BackColor = System.Drawing.SystemColors.Window
        Me.btnBorderClrDrk.ButtonTipText = ""
        Me.btnBorderClrDrk.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnBorderClrDrk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorderClrDrk.Image = Nothing
        Me.btnBorderClrDrk.ImageAlign = XPButton.ImageAligns.Left
        Me.btnBorderClrDrk.Location = New System.Drawing.Point(331, 269)
        Me.btnBorderClrDrk.Name = "btnBorderClrDrk"
        Me.btnBorderClrDrk.Size = New System.Drawing.Size(16, 17)
        Me.btnBorderClrDrk.TabIndex = 84
        Me.btnBorderClrDrk.Visible = False
        '
        'txtbxBorderClrDrk
        '
        Me.txtbxBorderClrDrk.Location = New System.Drawing.Point(234, 267)
        Me.txtbxBorderClrDrk.Name = "txtbxBorderClrDrk"
        Me.txtbxBorderClrDrk.Size = New System.Drawing.Size(115, 20)
        Me.txtbxBorderClrDrk.TabIndex = 21
        Me.txtbxBorderClrDrk.Text = ""
        '
        'pnlBorderClrLgt
        '
        Me.pnlBorderClrLgt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBorderClrLgt.Location = New System.Drawing.Point(312, 247)
        Me.pnlBorderClrLgt.Name = "pnlBorderClrLgt"
        Me.pnlBorderClrLgt.Size = New System.Drawing.Size(16, 15)
        Me.pnlBorderClrLgt.TabIndex = 82
        '
        'btnBorderClrLgt
        '
        Me.btnBorderClrLgt.BackColor = System.Drawing.SystemColors.Window
        Me.btnBorderClrLgt.ButtonTipText = ""
        Me.btnBorderClrLgt.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnBorderClrLgt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorderClrLgt.Image = Nothing
        Me.btnBorderClrLgt.ImageAlign = XPButton.ImageAligns.Left
        Me.btnBorderClrLgt.Location = New System.Drawing.Point(331, 246)
        Me.btnBorderClrLgt.Name = "btnBorderClrLgt"
        Me.btnBorderClrLgt.Size = New System.Drawing.Size(16, 17)
        Me.btnBorderClrLgt.TabIndex = 81
        Me.btnBorderClrLgt.Visible = False
        '
        'txtbxBorderClrLgt
        '
        Me.txtbxBorderClrLgt.Location = New System.Drawing.Point(234, 244)
        Me.txtbxBorderClrLgt.Name = "txtbxBorderClrLgt"
        Me.txtbxBorderClrLgt.Size = New System.Drawing.Size(115, 20)
        Me.txtbxBorderClrLgt.TabIndex = 20
        Me.txtbxBorderClrLgt.Text = ""
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(144, 272)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(99, 16)
        Me.Label22.TabIndex = 79
        Me.Label22.Text = "Border Color Dark"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(144, 248)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 16)
        Me.Label23.TabIndex = 78
        Me.Label23.Text = "Border Color Light"
        '
        'pnlBorderClr
        '
        Me.pnlBorderClr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBorderClr.Location = New System.Drawing.Point(312, 224)
        Me.pnlBorderClr.Name = "pnlBorderClr"
        Me.pnlBorderClr.Size = New System.Drawing.Size(16, 15)
        Me.pnlBorderClr.TabIndex = 77
        '
        'btnBorderClr
        '
        Me.btnBorderClr.BackColor = System.Drawing.SystemColors.Window
        Me.btnBorderClr.ButtonTipText = ""
        Me.btnBorderClr.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnBorderClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorderClr.Image = Nothing
        Me.btnBorderClr.ImageAlign = XPButton.ImageAligns.Left
        Me.btnBorderClr.Location = New System.Drawing.Point(331, 223)
        Me.btnBorderClr.Name = "btnBorderClr"
        Me.btnBorderClr.Size = New System.Drawing.Size(16, 17)
        Me.btnBorderClr.TabIndex = 76
        Me.btnBorderClr.Visible = False
        '
        'txtbxBorderClr
        '
        Me.txtbxBorderClr.Location = New System.Drawing.Point(234, 221)
        Me.txtbxBorderClr.Name = "txtbxBorderClr"
        Me.txtbxBorderClr.Size = New System.Drawing.Size(115, 20)
        Me.txtbxBorderClr.TabIndex = 19
        Me.txtbxBorderClr.Text = ""
        '
        'pnlBgClr
        '
        Me.pnlBgClr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBgClr.Location = New System.Drawing.Point(312, 201)
        Me.pnlBgClr.Name = "pnlBgClr"
        Me.pnlBgClr.Size = New System.Drawing.Size(16, 15)
        Me.pnlBgClr.TabIndex = 74
        '
        'btnBgClr
        '
        Me.btnBgClr.BackColor = System.Drawing.SystemColors.Window
        Me.btnBgClr.ButtonTipText = ""
        Me.btnBgClr.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnBgClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBgClr.Image = Nothing
        Me.btnBgClr.ImageAlign = XPButton.ImageAligns.Left
        Me.btnBgClr.Location = New System.Drawing.Point(331, 200)
        Me.btnBgClr.Name = "btnBgClr"
        Me.btnBgClr.Size = New System.Drawing.Size(16, 17)
        Me.btnBgClr.TabIndex = 73
        Me.btnBgClr.Visible = False
        '
        'txtbxBgClr
        '
        Me.txtbxBgClr.Location = New System.Drawing.Point(234, 198)
        Me.txtbxBgClr.Name = "txtbxBgClr"
        Me.txtbxBgClr.Size = New System.Drawing.Size(115, 20)
        Me.txtbxBgClr.TabIndex = 18
        Me.txtbxBgClr.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(144, 226)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 16)
        Me.Label20.TabIndex = 71
        Me.Label20.Text = "Border Color"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(144, 202)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 16)
        Me.Label21.TabIndex = 70
        Me.Label21.Text = "Back Table Color"
        '
        'pnlSeparator5
        '
        Me.pnlSeparator5.Location = New System.Drawing.Point(98, 190)
        Me.pnlSeparator5.Name = "pnlSeparator5"
        Me.pnlSeparator5.Size = New System.Drawing.Size(262, 1)
        Me.pnlSeparator5.BackColor = System.Drawing.Color.Silver
        Me.pnlSeparator5.TabIndex = 69
        '
        'Label19
        '
        Me.Label19.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label19.Location = New System.Drawing.Point(6, 184)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 16)
        Me.Label19.TabIndex = 68
        Me.Label19.Text = "Table (borders)"
        '
        'pnlSeparator3
        '
        Me.pnlSeparator3.Location = New System.Drawing.Point(74, 129)
        Me.pnlSeparator3.Name = "pnlSeparator3"
        Me.pnlSeparator3.Size = New System.Drawing.Size(287, 1)
        Me.pnlSeparator3.BackColor = System.Drawing.Color.Silver
        Me.pnlSeparator3.TabIndex = 67
        '
        'pnlEvenBClr
        '
        Me.pnlEvenBClr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEvenBClr.Location = New System.Drawing.Point(312, 164)
        Me.pnlEvenBClr.Name = "pnlEvenBClr"
        Me.pnlEvenBClr.Size = New System.Drawing.Size(16, 15)
        Me.pnlEvenBClr.TabIndex = 66
        '
        'btnEvenBClr
        '
        Me.btnEvenBClr.BackColor = System.Drawing.SystemColors.Window
        Me.btnEvenBClr.ButtonTipText = ""
        Me.btnEvenBClr.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnEvenBClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEvenBClr.Image = Nothing
        Me.btnEvenBClr.ImageAlign = XPButton.ImageAligns.Left
        Me.btnEvenBClr.Location = New System.Drawing.Point(331, 163)
        Me.btnEvenBClr.Name = "btnEvenBClr"
        Me.btnEvenBClr.Size = New System.Drawing.Size(16, 17)
        Me.btnEvenBClr.TabIndex = 65
        Me.btnEvenBClr.Visible = False
        '
        'txtbxEvenBClr
        '
        Me.txtbxEvenBClr.Location = New System.Drawing.Point(234, 161)
        Me.txtbxEvenBClr.Name = "txtbxEvenBClr"
        Me.txtbxEvenBClr.Size = New System.Drawing.Size(115, 20)
        Me.txtbxEvenBClr.TabIndex = 14
        Me.txtbxEvenBClr.Text = ""
        '
        'pnlEvenFClr
        '
        Me.pnlEvenFClr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEvenFClr.Location = New System.Drawing.Point(312, 141)
        Me.pnlEvenFClr.Name = "pnlEvenFClr"
        Me.pnlEvenFClr.Size = New System.Drawing.Size(16, 15)
        Me.pnlEvenFClr.TabIndex = 63
        '
        'txtbxEvenStyle
        '
        Me.txtbxEvenStyle.Location = New System.Drawing.Point(94, 161)
        Me.txtbxEvenStyle.Name = "txtbxEvenStyle"
        Me.txtbxEvenStyle.Size = New System.Drawing.Size(57, 20)
        Me.txtbxEvenStyle.TabIndex = 12
        Me.txtbxEvenStyle.Text = ""
        '
        'txtbxEvenSize
        '
        Me.txtbxEvenSize.Location = New System.Drawing.Point(42, 161)
        Me.txtbxEvenSize.Name = "txtbxEvenSize"
        Me.txtbxEvenSize.Size = New System.Drawing.Size(18, 20)
        Me.txtbxEvenSize.TabIndex = 11
        Me.txtbxEvenSize.Text = ""
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(62, 164)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 16)
        Me.Label13.TabIndex = 60
        Me.Label13.Text = "Style"
        '
        'btnEvenFClr
        '
        Me.btnEvenFClr.BackColor = System.Drawing.SystemColors.Window
        Me.btnEvenFClr.ButtonTipText = ""
        Me.btnEvenFClr.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnEvenFClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEvenFClr.Image = Nothing
        Me.btnEvenFClr.ImageAlign = XPButton.ImageAligns.Left
        Me.btnEvenFClr.Location = New System.Drawing.Point(331, 140)
        Me.btnEvenFClr.Name = "btnEvenFClr"
        Me.btnEvenFClr.Size = New System.Drawing.Size(16, 17)
        Me.btnEvenFClr.TabIndex = 59
        Me.btnEvenFClr.Visible = False
        '
        'txtbxEvenFClr
        '
        Me.txtbxEvenFClr.Location = New System.Drawing.Point(234, 138)
        Me.txtbxEvenFClr.Name = "txtbxEvenFClr"
        Me.txtbxEvenFClr.Size = New System.Drawing.Size(115, 20)
        Me.txtbxEvenFClr.TabIndex = 13
        Me.txtbxEvenFClr.Text = ""
        '
        'btnEvenFont
        '
        Me.btnEvenFont.BackColor = System.Drawing.SystemColors.Window
        Me.btnEvenFont.ButtonTipText = ""
        Me.btnEvenFont.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnEvenFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEvenFont.Image = Nothing
        Me.btnEvenFont.ImageAlign = XPButton.ImageAligns.Left
        Me.btnEvenFont.Location = New System.Drawing.Point(133, 141)
        Me.btnEvenFont.Name = "btnEvenFont"
        Me.btnEvenFont.Size = New System.Drawing.Size(16, 17)
        Me.btnEvenFont.TabIndex = 57
        Me.btnEvenFont.Visible = False
        '
        'txtbxEvenFont
        '
        Me.txtbxEvenFont.Location = New System.Drawing.Point(42, 139)
        Me.txtbxEvenFont.Name = "txtbxEvenFont"
        Me.txtbxEvenFont.Size = New System.Drawing.Size(109, 20)
        Me.txtbxEvenFont.TabIndex = 10
        Me.txtbxEvenFont.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(172, 166)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 55
        Me.Label14.Text = "BackColor"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(173, 142)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "ForeColor"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 164)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(27, 16)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "Size"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 142)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(27, 16)
        Me.Label17.TabIndex = 52
        Me.Label17.Text = "Font"
        '
        'Label18
        '
        Me.Label18.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label18.Location = New System.Drawing.Point(7, 123)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 16)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Even rows"
        '
        'pnlOddBClr
        '
        Me.pnlOddBClr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOddBClr.Location = New System.Drawing.Point(311, 103)
        Me.pnlOddBClr.Name = "pnlOddBClr"
        Me.pnlOddBClr.Size = New System.Drawing.Size(16, 15)
        Me.pnlOddBClr.TabIndex = 49
        '
        'btnOddBClr
        '
        Me.btnOddBClr.BackColor = System.Drawing.SystemColors.Window
        Me.btnOddBClr.ButtonTipText = ""
        Me.btnOddBClr.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOddBClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOddBClr.Image = Nothing
        Me.btnOddBClr.ImageAlign = XPButton.ImageAligns.Left
        Me.btnOddBClr.Location = New System.Drawing.Point(330, 102)
        Me.btnOddBClr.Name = "btnOddBClr"
        Me.btnOddBClr.Size = New System.Drawing.Size(16, 17)
        Me.btnOddBClr.TabIndex = 48
        Me.btnOddBClr.Visible = False
        '
        'txtbxOddBClr
        '
        Me.txtbxOddBClr.Location = New System.Drawing.Point(233, 100)
        Me.txtbxOddBClr.Name = "txtbxOddBClr"
        Me.txtbxOddBClr.Size = New System.Drawing.Size(115, 20)
        Me.txtbxOddBClr.TabIndex = 9
        Me.txtbxOddBClr.Text = ""
        '
        'pnlOddFClr
        '
        Me.pnlOddFClr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOddFClr.Location = New System.Drawing.Point(311, 80)
        Me.pnlOddFClr.Name = "pnlOddFClr"
        Me.pnlOddFClr.Size = New System.Drawing.Size(16, 15)
        Me.pnlOddFClr.TabIndex = 46
        '
        'txtbxOddStyle
        '
        Me.txtbxOddStyle.Location = New System.Drawing.Point(95, 100)
        Me.txtbxOddStyle.Name = "txtbxOddStyle"
        Me.txtbxOddStyle.Size = New System.Drawing.Size(57, 20)
        Me.txtbxOddStyle.TabIndex = 7
        Me.txtbxOddStyle.Text = ""
        '
        'txtbxOddSize
        '
        Me.txtbxOddSize.Location = New System.Drawing.Point(41, 100)
        Me.txtbxOddSize.Name = "txtbxOddSize"
        Me.txtbxOddSize.Size = New System.Drawing.Size(18, 20)
        Me.txtbxOddSize.TabIndex = 6
        Me.txtbxOddSize.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(63, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 16)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Style"
        '
        'btnOddFClr
        '
        Me.btnOddFClr.BackColor = System.Drawing.SystemColors.Window
        Me.btnOddFClr.ButtonTipText = ""
        Me.btnOddFClr.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOddFClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOddFClr.Image = Nothing
        Me.btnOddFClr.ImageAlign = XPButton.ImageAligns.Left
        Me.btnOddFClr.Location = New System.Drawing.Point(330, 79)
        Me.btnOddFClr.Name = "btnOddFClr"
        Me.btnOddFClr.Size = New System.Drawing.Size(16, 17)
        Me.btnOddFClr.TabIndex = 42
        Me.btnOddFClr.Visible = False
        '
        'txtbxOddFClr
        '
        Me.txtbxOddFClr.Location = New System.Drawing.Point(233, 77)
        Me.txtbxOddFClr.Name = "txtbxOddFClr"
        Me.txtbxOddFClr.Size = New System.Drawing.Size(115, 20)
        Me.txtbxOddFClr.TabIndex = 8
        Me.txtbxOddFClr.Text = ""
        '
        'btnOddFont
        '
        Me.btnOddFont.BackColor = System.Drawing.SystemColors.Window
        Me.btnOddFont.ButtonTipText = ""
        Me.btnOddFont.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOddFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOddFont.Image = Nothing
        Me.btnOddFont.ImageAlign = XPButton.ImageAligns.Left
        Me.btnOddFont.Location = New System.Drawing.Point(134, 80)
        Me.btnOddFont.Name = "btnOddFont"
        Me.btnOddFont.Size = New System.Drawing.Size(16, 17)
        Me.btnOddFont.TabIndex = 40
        Me.btnOddFont.Visible = False
        '
        'txtbxOddFont
        '
        Me.txtbxOddFont.Location = New System.Drawing.Point(41, 78)
        Me.txtbxOddFont.Name = "txtbxOddFont"
        Me.txtbxOddFont.Size = New System.Drawing.Size(111, 20)
        Me.txtbxOddFont.TabIndex = 5
        Me.txtbxOddFont.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(171, 105)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "BackColor"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(171, 81)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "ForeColor"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(9, 103)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 16)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Size"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(9, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 16)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Font"
        '
        'pnlSeparator2
        '
        Me.pnlSeparator2.Location = New System.Drawing.Point(67, 68)
        Me.pnlSeparator2.Name = "pnlSeparator2"
        Me.pnlSeparator2.Size = New System.Drawing.Size(292, 1)
        Me.pnlSeparator2.BackColor = System.Drawing.Color.Silver
        Me.pnlSeparator2.TabIndex = 34
        '
        'Label12
        '
        Me.Label12.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label12.Location = New System.Drawing.Point(6, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 16)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Odd rows"
        '
        'pnlTitleBClr
        '
        Me.pnlTitleBClr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTitleBClr.Location = New System.Drawing.Point(310, 43)
        Me.pnlTitleBClr.Name = "pnlTitleBClr"
        Me.pnlTitleBClr.Size = New System.Drawing.Size(16, 15)
        Me.pnlTitleBClr.TabIndex = 32
        '
        'btnTitleBClr
        '
        Me.btnTitleBClr.BackColor = System.Drawing.SystemColors.Window
        Me.btnTitleBClr.ButtonTipText = ""
        Me.btnTitleBClr.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnTitleBClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTitleBClr.Image = Nothing
        Me.btnTitleBClr.ImageAlign = XPButton.ImageAligns.Left
        Me.btnTitleBClr.Location = New System.Drawing.Point(329, 42)
        Me.btnTitleBClr.Name = "btnTitleBClr"
        Me.btnTitleBClr.Size = New System.Drawing.Size(16, 17)
        Me.btnTitleBClr.TabIndex = 31
        Me.btnTitleBClr.Visible = False
        '
        'txtbxTitleBClr
        '
        Me.txtbxTitleBClr.Location = New System.Drawing.Point(232, 40)
        Me.txtbxTitleBClr.Name = "txtbxTitleBClr"
        Me.txtbxTitleBClr.Size = New System.Drawing.Size(115, 20)
        Me.txtbxTitleBClr.TabIndex = 4
        Me.txtbxTitleBClr.Text = ""
        '
        'pnlTitleFClr
        '
        Me.pnlTitleFClr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTitleFClr.Location = New System.Drawing.Point(310, 20)
        Me.pnlTitleFClr.Name = "pnlTitleFClr"
        Me.pnlTitleFClr.Size = New System.Drawing.Size(16, 15)
        Me.pnlTitleFClr.TabIndex = 29
        '
        'txtbxTitleStyle
        '
        Me.txtbxTitleStyle.Location = New System.Drawing.Point(95, 40)
        Me.txtbxTitleStyle.Name = "txtbxTitleStyle"
        Me.txtbxTitleStyle.Size = New System.Drawing.Size(57, 20)
        Me.txtbxTitleStyle.TabIndex = 2
        Me.txtbxTitleStyle.Text = ""
        '
        'txtbxTitleSize
        '
        Me.txtbxTitleSize.Location = New System.Drawing.Point(40, 40)
        Me.txtbxTitleSize.Name = "txtbxTitleSize"
        Me.txtbxTitleSize.Size = New System.Drawing.Size(18, 20)
        Me.txtbxTitleSize.TabIndex = 1
        Me.txtbxTitleSize.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(63, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 16)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Style"
        '
        'btnTitleFClr
        '
        Me.btnTitleFClr.BackColor = System.Drawing.SystemColors.Window
        Me.btnTitleFClr.ButtonTipText = ""
        Me.btnTitleFClr.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnTitleFClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTitleFClr.Image = Nothing
        Me.btnTitleFClr.ImageAlign = XPButton.ImageAligns.Left
        Me.btnTitleFClr.Location = New System.Drawing.Point(329, 19)
        Me.btnTitleFClr.Name = "btnTitleFClr"
        Me.btnTitleFClr.Size = New System.Drawing.Size(16, 17)
        Me.btnTitleFClr.TabIndex = 25
        Me.btnTitleFClr.Visible = False
        '
        'txtbxTitleFClr
        '
        Me.txtbxTitleFClr.Location = New System.Drawing.Point(232, 17)
        Me.txtbxTitleFClr.Name = "txtbxTitleFClr"
        Me.txtbxTitleFClr.Size = New System.Drawing.Size(115, 20)
        Me.txtbxTitleFClr.TabIndex = 3
        Me.txtbxTitleFClr.Text = ""
        '
        'btnTitleFont
        '
        Me.btnTitleFont.BackColor = System.Drawing.SystemColors.Window
        Me.btnTitleFont.ButtonTipText = ""
        Me.btnTitleFont.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnTitleFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTitleFont.Image = Nothing
        Me.btnTitleFont.ImageAlign = XPButton.ImageAligns.Left
        Me.btnTitleFont.Location = New System.Drawing.Point(134, 20)
        Me.btnTitleFont.Name = "btnTitleFont"
        Me.btnTitleFont.Size = New System.Drawing.Size(16, 17)
        Me.btnTitleFont.TabIndex = 23
        Me.btnTitleFont.Visible = False
        '
        'txtbxTitleFont
        '
        Me.txtbxTitleFont.Location = New System.Drawing.Point(40, 18)
        Me.txtbxTitleFont.Name = "txtbxTitleFont"
        Me.txtbxTitleFont.Size = New System.Drawing.Size(112, 20)
        Me.txtbxTitleFont.TabIndex = 0
        Me.txtbxTitleFont.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(170, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "BackColor"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(170, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "ForeColor"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Size"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 16)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Font"
        '
        'pnlSeparator1
        '
        Me.pnlSeparator1.Location = New System.Drawing.Point(168, 8)
        Me.pnlSeparator1.Name = "pnlSeparator1"
        Me.pnlSeparator1.Size = New System.Drawing.Size(192, 1)
        Me.pnlSeparator1.BackColor = System.Drawing.Color.Silver
        Me.pnlSeparator1.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Location = New System.Drawing.Point(5, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "XML output Title (header row)"
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Window
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnHelp.Image = Nothing
        Me.btnHelp.Location = New System.Drawing.Point(253, 328)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(80, 24)
        Me.btnHelp.TabIndex = 26
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Window
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(145, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Window
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOk.Image = Nothing
        Me.btnOk.Location = New System.Drawing.Point(37, 328)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 24)
        Me.btnOk.TabIndex = 24
        Me.btnOk.Text = "OK"
        '
        'pnlSeparator4
        '
        Me.pnlSeparator4.Location = New System.Drawing.Point(7, 320)
        Me.pnlSeparator4.Name = "pnlSeparator4"
        Me.pnlSeparator4.Size = New System.Drawing.Size(354, 1)
        Me.pnlSeparator4.BackColor = System.Drawing.Color.Silver
        Me.pnlSeparator4.TabIndex = 12
        '
        'dlgFont
        '
        Me.dlgFont.AllowScriptChange = False
        Me.dlgFont.ShowEffects = False
        '
        'dlgSave
        '
        Me.dlgSave.FileName = "doc1"
        '
        'frmXSLSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 359)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXSLSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "XSL style-sheet Setup"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
End Namespace
