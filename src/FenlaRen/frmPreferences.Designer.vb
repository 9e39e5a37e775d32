Namespace FenlaRen
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chbScript As System.Windows.Forms.CheckBox
    Friend WithEvents chbTree As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar3 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar4 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txbxFirstTable As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbxUnicode As System.Windows.Forms.ComboBox
    Friend WithEvents txbxFirstField As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As FenlaRen.XPButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar5 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnOk As FenlaRen.XPButton
    Friend WithEvents chbXSDvalid As System.Windows.Forms.CheckBox
    Friend WithEvents chbXSDinside As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lstbDateTime As System.Windows.Forms.ListBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txbxDTDlmt As System.Windows.Forms.TextBox
    Friend WithEvents chbErrMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chbFormat As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As FenlaRen.XPButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnTtlBackColor As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnReset As FenlaRen.XPButton
    Friend WithEvents btnFont As FenlaRen.XPButton
    Friend WithEvents btnTtlForeColor As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnAltBackColor As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txbxValue As System.Windows.Forms.TextBox
    Friend WithEvents btnForeColor As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chbAlter As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chbTree = New System.Windows.Forms.CheckBox()
        Me.chbScript = New System.Windows.Forms.CheckBox()
        Me.chbXSDvalid = New System.Windows.Forms.CheckBox()
        Me.chbXSDinside = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbxUnicode = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txbxFirstTable = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txbxFirstField = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txbxValue = New System.Windows.Forms.TextBox()
        Me.chbFormat = New System.Windows.Forms.CheckBox()
        Me.chbErrMsg = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lstbDateTime = New System.Windows.Forms.ListBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txbxDTDlmt = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnBackColor = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnForeColor = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnTtlBackColor = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnTtlForeColor = New System.Windows.Forms.Button()
        Me.chbAlter = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnAltBackColor = New System.Windows.Forms.Button()
        Me.btnFont = New FenlaRen.XPButton()
        Me.btnReset = New FenlaRen.XPButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOk = New FenlaRen.XPButton()
        Me.btnCancel = New FenlaRen.XPButton()
        Me.btnHelp = New FenlaRen.XPButton()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4})
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(408, 260)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox1, Me.Label5, Me.chbTree, Me.chbScript, Me.chbXSDvalid, Me.chbXSDinside})
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Schema"
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Size = New System.Drawing.Size(220, 20)
        Me.Label1.Text = "Namespace prefix of a new schema:"
        Me.TextBox1.Location = New System.Drawing.Point(240, 14)
        Me.TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.Label5.Location = New System.Drawing.Point(12, 50)
        Me.Label5.Size = New System.Drawing.Size(360, 20)
        Me.Label5.Text = "Follow the selection:"
        Me.chbTree.Location = New System.Drawing.Point(24, 72)
        Me.chbTree.Size = New System.Drawing.Size(360, 20)
        Me.chbTree.Text = "Select in the schema tree what is selected in the text"
        Me.chbScript.Location = New System.Drawing.Point(24, 94)
        Me.chbScript.Size = New System.Drawing.Size(360, 20)
        Me.chbScript.Text = "Select in the text what is selected in the schema tree"
        Me.chbXSDvalid.Location = New System.Drawing.Point(12, 130)
        Me.chbXSDvalid.Size = New System.Drawing.Size(370, 20)
        Me.chbXSDvalid.Text = "Validate the XML document against its schema"
        Me.chbXSDinside.Location = New System.Drawing.Point(12, 152)
        Me.chbXSDinside.Size = New System.Drawing.Size(370, 20)
        Me.chbXSDinside.Text = "Keep the schema inside the XML document"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label11, Me.cbxUnicode, Me.Label12, Me.ComboBox1, Me.Label13, Me.txbxFirstTable, Me.Label14, Me.txbxFirstField, Me.Label15, Me.ComboBox2, Me.Label19, Me.txbxValue})
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "New XML"
        Me.Label11.Location = New System.Drawing.Point(12, 16)
        Me.Label11.Size = New System.Drawing.Size(110, 20)
        Me.Label11.Text = "Encoding:"
        Me.cbxUnicode.Items.AddRange(New Object() {"UTF-8", "UTF-16", "ISO-8859-1", "US-ASCII", "windows-1252"})
        Me.cbxUnicode.Location = New System.Drawing.Point(130, 14)
        Me.cbxUnicode.Size = New System.Drawing.Size(150, 21)
        Me.Label12.Location = New System.Drawing.Point(12, 44)
        Me.Label12.Size = New System.Drawing.Size(110, 20)
        Me.Label12.Text = "Standalone:"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"yes", "no"})
        Me.ComboBox1.Location = New System.Drawing.Point(130, 42)
        Me.ComboBox1.Size = New System.Drawing.Size(150, 21)
        Me.Label13.Location = New System.Drawing.Point(12, 72)
        Me.Label13.Size = New System.Drawing.Size(110, 20)
        Me.Label13.Text = "First table:"
        Me.txbxFirstTable.Location = New System.Drawing.Point(130, 70)
        Me.txbxFirstTable.Size = New System.Drawing.Size(150, 20)
        Me.Label14.Location = New System.Drawing.Point(12, 100)
        Me.Label14.Size = New System.Drawing.Size(110, 20)
        Me.Label14.Text = "First field:"
        Me.txbxFirstField.Location = New System.Drawing.Point(130, 98)
        Me.txbxFirstField.Size = New System.Drawing.Size(150, 20)
        Me.Label15.Location = New System.Drawing.Point(12, 128)
        Me.Label15.Size = New System.Drawing.Size(110, 20)
        Me.Label15.Text = "Field mapping:"
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Items.AddRange(New Object() {"Element", "Attribute"})
        Me.ComboBox2.Location = New System.Drawing.Point(130, 126)
        Me.ComboBox2.Size = New System.Drawing.Size(150, 21)
        Me.Label19.Location = New System.Drawing.Point(12, 156)
        Me.Label19.Size = New System.Drawing.Size(110, 20)
        Me.Label19.Text = "Field value:"
        Me.txbxValue.Location = New System.Drawing.Point(130, 154)
        Me.txbxValue.Size = New System.Drawing.Size(150, 20)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.chbFormat, Me.chbErrMsg, Me.Panel3})
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Validation"
        Me.chbFormat.Location = New System.Drawing.Point(12, 16)
        Me.chbFormat.Size = New System.Drawing.Size(370, 20)
        Me.chbFormat.Text = "Check the format of dates and numbers in the grid"
        Me.chbErrMsg.Location = New System.Drawing.Point(24, 38)
        Me.chbErrMsg.Size = New System.Drawing.Size(358, 20)
        Me.chbErrMsg.Text = "Show a message for a wrong format"
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label16, Me.lstbDateTime, Me.Label17, Me.txbxDTDlmt})
        Me.Panel3.Location = New System.Drawing.Point(12, 70)
        Me.Panel3.Size = New System.Drawing.Size(370, 150)
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Size = New System.Drawing.Size(200, 18)
        Me.Label16.Text = "Date and time format:"
        Me.lstbDateTime.Items.AddRange(New Object() {"mm/dd/yyyy", "dd/mm/yyyy", "yyyy/mm/dd", "mm/dd/yyyy hh:mm:ss", "dd/mm/yyyy hh:mm:ss", "yyyy/mm/dd hh:mm:ss"})
        Me.lstbDateTime.Location = New System.Drawing.Point(0, 20)
        Me.lstbDateTime.Size = New System.Drawing.Size(200, 100)
        Me.Label17.Location = New System.Drawing.Point(220, 0)
        Me.Label17.Size = New System.Drawing.Size(120, 18)
        Me.Label17.Text = "Date delimiter:"
        Me.txbxDTDlmt.Location = New System.Drawing.Point(220, 20)
        Me.txbxDTDlmt.MaxLength = 1
        Me.txbxDTDlmt.Size = New System.Drawing.Size(30, 20)
        '
        'TabPage4
        '
        Me.TabPage4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel4, Me.btnFont, Me.btnReset})
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Data grid"
        Me.Panel4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label18, Me.btnBackColor, Me.Label20, Me.btnForeColor, Me.Label21, Me.btnTtlBackColor, Me.Label22, Me.btnTtlForeColor, Me.chbAlter, Me.Label10, Me.btnAltBackColor})
        Me.Panel4.Location = New System.Drawing.Point(12, 12)
        Me.Panel4.Size = New System.Drawing.Size(370, 170)
        Me.Label18.Location = New System.Drawing.Point(0, 4)
        Me.Label18.Size = New System.Drawing.Size(150, 20)
        Me.Label18.Text = "Back colour:"
        Me.btnBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackColor.Location = New System.Drawing.Point(160, 2)
        Me.btnBackColor.Size = New System.Drawing.Size(40, 20)
        Me.Label20.Location = New System.Drawing.Point(0, 30)
        Me.Label20.Size = New System.Drawing.Size(150, 20)
        Me.Label20.Text = "Fore colour:"
        Me.btnForeColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnForeColor.Location = New System.Drawing.Point(160, 28)
        Me.btnForeColor.Size = New System.Drawing.Size(40, 20)
        Me.Label21.Location = New System.Drawing.Point(0, 56)
        Me.Label21.Size = New System.Drawing.Size(150, 20)
        Me.Label21.Text = "Title back colour:"
        Me.btnTtlBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTtlBackColor.Location = New System.Drawing.Point(160, 54)
        Me.btnTtlBackColor.Size = New System.Drawing.Size(40, 20)
        Me.Label22.Location = New System.Drawing.Point(0, 82)
        Me.Label22.Size = New System.Drawing.Size(150, 20)
        Me.Label22.Text = "Title fore colour:"
        Me.btnTtlForeColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTtlForeColor.Location = New System.Drawing.Point(160, 80)
        Me.btnTtlForeColor.Size = New System.Drawing.Size(40, 20)
        Me.chbAlter.Location = New System.Drawing.Point(0, 112)
        Me.chbAlter.Size = New System.Drawing.Size(250, 20)
        Me.chbAlter.Text = "Alternate the row colours"
        Me.Label10.Location = New System.Drawing.Point(0, 138)
        Me.Label10.Size = New System.Drawing.Size(150, 20)
        Me.Label10.Text = "Alternate back colour:"
        Me.btnAltBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAltBackColor.Location = New System.Drawing.Point(160, 136)
        Me.btnAltBackColor.Size = New System.Drawing.Size(40, 20)
        Me.btnFont.Location = New System.Drawing.Point(12, 192)
        Me.btnFont.Size = New System.Drawing.Size(76, 28)
        Me.btnFont.Text = "Font..."
        Me.btnReset.Location = New System.Drawing.Point(96, 192)
        Me.btnReset.Size = New System.Drawing.Size(76, 28)
        Me.btnReset.Text = "Reset"
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnOk, Me.btnCancel, Me.btnHelp})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Size = New System.Drawing.Size(424, 40)
        Me.btnOk.Location = New System.Drawing.Point(172, 4)
        Me.btnOk.Size = New System.Drawing.Size(76, 30)
        Me.btnOk.Text = "OK"
        Me.btnCancel.Location = New System.Drawing.Point(256, 4)
        Me.btnCancel.Size = New System.Drawing.Size(76, 30)
        Me.btnCancel.Text = "Cancel"
        Me.btnHelp.Location = New System.Drawing.Point(340, 4)
        Me.btnHelp.Size = New System.Drawing.Size(76, 30)
        Me.btnHelp.Text = "Help"
        '
        'frmPreferences
        '
        Me.ClientSize = New System.Drawing.Size(424, 316)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1, Me.Panel1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
