Namespace RenmeVex
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemOnWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnItRcntFls4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnItRcntFls1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnItRcntFls2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnItRcntFls3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlSizeNWSE = New System.Windows.Forms.Label()
        Me.pnlAccount = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblUserEmail = New System.Windows.Forms.Label()
        Me.lblUserNameBig = New System.Windows.Forms.Label()
        Me.lblUserInitialBig = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbSchemaTreeOpen = New System.Windows.Forms.PictureBox()
        Me.pnlUserLogo = New System.Windows.Forms.Panel()
        Me.ptbxSubscription = New System.Windows.Forms.PictureBox()
        Me.lblUserInitial = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.pcbxUserArrow = New System.Windows.Forms.PictureBox()
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pcbxIcon = New System.Windows.Forms.PictureBox()
        Me.pnlCtrlBox = New System.Windows.Forms.Panel()
        Me.pcbx3 = New System.Windows.Forms.PictureBox()
        Me.pcbx2 = New System.Windows.Forms.PictureBox()
        Me.pcbx1 = New System.Windows.Forms.PictureBox()
        Me.lblLineTop = New System.Windows.Forms.Label()
        Me.lblLineRight = New System.Windows.Forms.Label()
        Me.lblLineLeft = New System.Windows.Forms.Label()
        Me.lblLineBottom = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.pnlAccount.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pbSchemaTreeOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUserLogo.SuspendLayout()
        CType(Me.ptbxSubscription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbxUserArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTitle.SuspendLayout()
        CType(Me.pcbxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCtrlBox.SuspendLayout()
        CType(Me.pcbx3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbx2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.ToolStripMenuItem13.MergeIndex = 15
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(229, 6)
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.ToolStripMenuItemOnWeb, Me.ToolStripSeparator3, Me.ToolStripMenuItem18, Me.ToolStripMenuItem27, Me.ToolStripMenuItem28, Me.ToolStripMenuItem29, Me.ToolStripMenuItem30, Me.ToolStripSeparator2, Me.ToolStripMenuItemAbout})
        Me.ToolStripMenuItem15.MergeIndex = 1
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItem15.Text = "&Help"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Image = CType(resources.GetObject("ToolStripMenuItem16.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem16.MergeIndex = 0
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(378, 22)
        Me.ToolStripMenuItem16.Text = "Help"
        '
        'ToolStripMenuItemOnWeb
        '
        Me.ToolStripMenuItemOnWeb.Image = CType(resources.GetObject("ToolStripMenuItemOnWeb.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemOnWeb.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemOnWeb.Name = "ToolStripMenuItemOnWeb"
        Me.ToolStripMenuItemOnWeb.Size = New System.Drawing.Size(378, 22)
        Me.ToolStripMenuItemOnWeb.Text = "FenlaRen on Web"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(375, 6)
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Image = CType(resources.GetObject("ToolStripMenuItem18.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(378, 22)
        Me.ToolStripMenuItem18.Text = "XSD schema tutorial"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Image = CType(resources.GetObject("ToolStripMenuItem27.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(378, 22)
        Me.ToolStripMenuItem27.Text = "Convert XML to a different data format"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Image = CType(resources.GetObject("ToolStripMenuItem28.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(378, 22)
        Me.ToolStripMenuItem28.Text = "Convert XML encoding. UTF-8... UTF-16..."
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Image = CType(resources.GetObject("ToolStripMenuItem29.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(378, 22)
        Me.ToolStripMenuItem29.Text = "Validate XML against XSD schema"
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Image = CType(resources.GetObject("ToolStripMenuItem30.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(378, 22)
        Me.ToolStripMenuItem30.Text = "Convert in 2 ways: CSV to XML and then XML back to CSV"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.MergeIndex = 1
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(375, 6)
        '
        'ToolStripMenuItemAbout
        '
        Me.ToolStripMenuItemAbout.Image = CType(resources.GetObject("ToolStripMenuItemAbout.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAbout.MergeIndex = 2
        Me.ToolStripMenuItemAbout.Name = "ToolStripMenuItemAbout"
        Me.ToolStripMenuItemAbout.Size = New System.Drawing.Size(378, 22)
        Me.ToolStripMenuItemAbout.Text = "About FenlaRen"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.MergeIndex = 16
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.ShortcutKeys = System.Windows.Forms.Keys.F4 Or System.Windows.Forms.Keys.Alt
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem14.Text = "Exit"
        '
        'MnItRcntFls4
        '
        Me.MnItRcntFls4.MergeIndex = 3
        Me.MnItRcntFls4.Name = "MnItRcntFls4"
        Me.MnItRcntFls4.Size = New System.Drawing.Size(67, 22)
        Me.MnItRcntFls4.Visible = False
        '
        'MnItRcntFls1
        '
        Me.MnItRcntFls1.MergeIndex = 0
        Me.MnItRcntFls1.Name = "MnItRcntFls1"
        Me.MnItRcntFls1.Size = New System.Drawing.Size(67, 22)
        Me.MnItRcntFls1.Visible = False
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnItRcntFls1, Me.MnItRcntFls2, Me.MnItRcntFls3, Me.MnItRcntFls4})
        Me.ToolStripMenuItem12.MergeIndex = 13
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem12.Text = "Recent files"
        '
        'MnItRcntFls2
        '
        Me.MnItRcntFls2.MergeIndex = 1
        Me.MnItRcntFls2.Name = "MnItRcntFls2"
        Me.MnItRcntFls2.Size = New System.Drawing.Size(67, 22)
        Me.MnItRcntFls2.Visible = False
        '
        'MnItRcntFls3
        '
        Me.MnItRcntFls3.MergeIndex = 2
        Me.MnItRcntFls3.Name = "MnItRcntFls3"
        Me.MnItRcntFls3.Size = New System.Drawing.Size(67, 22)
        Me.MnItRcntFls3.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'dlgSave
        '
        Me.dlgSave.FileName = "doc1"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.ToolStripMenuItem11.MergeIndex = 12
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(229, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem2.MergeIndex = 1
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem2.Text = "Open"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem21.MergeIndex = 1
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItem21.Text = "Schema XSD file"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.MergeIndex = 3
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(229, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.MergeIndex = 2
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem5.Text = "Close"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem20.MergeIndex = 0
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItem20.Text = "XML file"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlSizeNWSE)
        Me.Panel1.Controls.Add(Me.pnlAccount)
        Me.Panel1.Location = New System.Drawing.Point(0, 53)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(692, 307)
        Me.Panel1.TabIndex = 2
        '
        'pnlSizeNWSE
        '
        Me.pnlSizeNWSE.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.pnlSizeNWSE.BackColor = System.Drawing.Color.Transparent
        Me.pnlSizeNWSE.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.pnlSizeNWSE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pnlSizeNWSE.ForeColor = System.Drawing.Color.Transparent
        Me.pnlSizeNWSE.Location = New System.Drawing.Point(687, 303)
        Me.pnlSizeNWSE.Name = "pnlSizeNWSE"
        Me.pnlSizeNWSE.Size = New System.Drawing.Size(4, 4)
        Me.pnlSizeNWSE.TabIndex = 25
        '
        'pnlAccount
        '
        Me.pnlAccount.Controls.Add(Me.Panel3)
        Me.pnlAccount.Controls.Add(Me.Panel2)
        Me.pnlAccount.Location = New System.Drawing.Point(434, 0)
        Me.pnlAccount.Name = "pnlAccount"
        Me.pnlAccount.Size = New System.Drawing.Size(254, 119)
        Me.pnlAccount.TabIndex = 5
        Me.pnlAccount.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblOrder)
        Me.Panel3.Controls.Add(Me.lblStatus)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 59)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(254, 60)
        Me.Panel3.TabIndex = 1
        '
        'lblOrder
        '
        Me.lblOrder.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblOrder.BackColor = System.Drawing.Color.Transparent
        Me.lblOrder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder.ForeColor = System.Drawing.Color.Maroon
        Me.lblOrder.Location = New System.Drawing.Point(109, 32)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(144, 13)
        Me.lblOrder.TabIndex = 10
        Me.lblOrder.Text = "RenmeVex Licensing"
        Me.lblOrder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Lucida Sans Unicode", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.DarkRed
        Me.lblStatus.Location = New System.Drawing.Point(58, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(151, 32)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Account Settings..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Status:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblUserEmail)
        Me.Panel2.Controls.Add(Me.lblUserNameBig)
        Me.Panel2.Controls.Add(Me.lblUserInitialBig)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(254, 60)
        Me.Panel2.TabIndex = 0
        '
        'lblUserEmail
        '
        Me.lblUserEmail.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblUserEmail.Location = New System.Drawing.Point(49, 32)
        Me.lblUserEmail.Name = "lblUserEmail"
        Me.lblUserEmail.Size = New System.Drawing.Size(160, 13)
        Me.lblUserEmail.TabIndex = 5
        Me.lblUserEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserNameBig
        '
        Me.lblUserNameBig.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserNameBig.AutoSize = True
        Me.lblUserNameBig.BackColor = System.Drawing.Color.Transparent
        Me.lblUserNameBig.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserNameBig.Location = New System.Drawing.Point(49, 7)
        Me.lblUserNameBig.Name = "lblUserNameBig"
        Me.lblUserNameBig.Size = New System.Drawing.Size(0, 18)
        Me.lblUserNameBig.TabIndex = 4
        Me.lblUserNameBig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserInitialBig
        '
        Me.lblUserInitialBig.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblUserInitialBig.BackColor = System.Drawing.Color.Chocolate
        Me.lblUserInitialBig.Font = New System.Drawing.Font("Lucida Sans Unicode", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserInitialBig.ForeColor = System.Drawing.Color.White
        Me.lblUserInitialBig.Location = New System.Drawing.Point(6, 7)
        Me.lblUserInitialBig.Name = "lblUserInitialBig"
        Me.lblUserInitialBig.Size = New System.Drawing.Size(40, 42)
        Me.lblUserInitialBig.TabIndex = 3
        Me.lblUserInitialBig.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem8, Me.ToolStripMenuItem15})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 30)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(137, 24)
        Me.MenuStrip1.TabIndex = 3
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem2, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem3, Me.ToolStripMenuItem7, Me.ToolStripMenuItem9, Me.ToolStripMenuItemExport, Me.ToolStripMenuItem23, Me.ToolStripMenuItem24, Me.ToolStripMenuItem19, Me.ToolStripMenuItem22, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14})
        Me.ToolStripMenuItem1.MergeIndex = 0
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItem1.Text = "&File"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem20, Me.ToolStripMenuItem21})
        Me.ToolStripMenuItem4.MergeIndex = 0
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.ShortcutKeys = System.Windows.Forms.Keys.N Or System.Windows.Forms.Keys.Control
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem4.Text = "New"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem3.MergeIndex = 4
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.ShortcutKeys = System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem3.Text = "Save"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.MergeIndex = 5
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem7.Text = "Save As..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.ToolStripMenuItem9.MergeIndex = 6
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(229, 6)
        '
        'ToolStripMenuItemExport
        '
        Me.ToolStripMenuItemExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemExport.Name = "ToolStripMenuItemExport"
        Me.ToolStripMenuItemExport.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.ToolStripMenuItemExport.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItemExport.Text = "Export (Convert XML to ...)"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem25})
        Me.ToolStripMenuItem23.Image = CType(resources.GetObject("ToolStripMenuItem23.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem23.MergeIndex = 7
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem23.Text = "Import"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.MergeIndex = 0
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(153, 22)
        Me.ToolStripMenuItem25.Text = "XML Converter"
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.ToolStripMenuItem24.MergeIndex = 8
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(229, 6)
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.MergeIndex = 9
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem19.Text = "Page Setup"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.MergeIndex = 10
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem22.Text = "Print Preview"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem10.MergeIndex = 11
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.ShortcutKeys = System.Windows.Forms.Keys.P Or System.Windows.Forms.Keys.Control
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItem10.Text = "Print"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem26, Me.ToolStripSeparator1, Me.OptionsToolStripMenuItem})
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(48, 20)
        Me.ToolStripMenuItem8.Text = "Tools"
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.MergeIndex = 14
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(135, 22)
        Me.ToolStripMenuItem26.Text = "Preferences"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(132, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.OptionsToolStripMenuItem.Text = "Options..."
        '
        'pbSchemaTreeOpen
        '
        Me.pbSchemaTreeOpen.Location = New System.Drawing.Point(0, 35)
        Me.pbSchemaTreeOpen.Name = "pbSchemaTreeOpen"
        Me.pbSchemaTreeOpen.Size = New System.Drawing.Size(15, 15)
        Me.pbSchemaTreeOpen.TabIndex = 3
        Me.pbSchemaTreeOpen.TabStop = False
        Me.BtnTips.SetToolTip(Me.pbSchemaTreeOpen, "Show XML Schema Structure Tree")
        Me.pbSchemaTreeOpen.Visible = False
        '
        'pnlUserLogo
        '
        Me.pnlUserLogo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.pnlUserLogo.BackColor = System.Drawing.Color.Transparent
        Me.pnlUserLogo.Controls.Add(Me.ptbxSubscription)
        Me.pnlUserLogo.Controls.Add(Me.lblUserInitial)
        Me.pnlUserLogo.Controls.Add(Me.lblUserName)
        Me.pnlUserLogo.Controls.Add(Me.pcbxUserArrow)
        Me.pnlUserLogo.Location = New System.Drawing.Point(203, 30)
        Me.pnlUserLogo.Name = "pnlUserLogo"
        Me.pnlUserLogo.Size = New System.Drawing.Size(489, 24)
        Me.pnlUserLogo.TabIndex = 4
        '
        'ptbxSubscription
        '
        Me.ptbxSubscription.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbxSubscription.Dock = System.Windows.Forms.DockStyle.Left
        Me.ptbxSubscription.Image = My.Resources.btnOrder
        Me.ptbxSubscription.Location = New System.Drawing.Point(0, 0)
        Me.ptbxSubscription.Name = "ptbxSubscription"
        Me.ptbxSubscription.Size = New System.Drawing.Size(269, 24)
        Me.ptbxSubscription.TabIndex = 3
        Me.ptbxSubscription.TabStop = False
        '
        'lblUserInitial
        '
        Me.lblUserInitial.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblUserInitial.BackColor = System.Drawing.Color.Chocolate
        Me.lblUserInitial.Font = New System.Drawing.Font("Lucida Sans Unicode", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserInitial.ForeColor = System.Drawing.Color.White
        Me.lblUserInitial.Location = New System.Drawing.Point(465, 1)
        Me.lblUserInitial.Name = "lblUserInitial"
        Me.lblUserInitial.Size = New System.Drawing.Size(20, 21)
        Me.lblUserInitial.TabIndex = 2
        Me.lblUserInitial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUserName
        '
        Me.lblUserName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUserName.Font = New System.Drawing.Font("Lucida Sans Unicode", 7.4!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.Location = New System.Drawing.Point(291, 5)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(160, 13)
        Me.lblUserName.TabIndex = 1
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pcbxUserArrow
        '
        Me.pcbxUserArrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbxUserArrow.Image = My.Resources.a1
        Me.pcbxUserArrow.Location = New System.Drawing.Point(454, 5)
        Me.pcbxUserArrow.Name = "pcbxUserArrow"
        Me.pcbxUserArrow.Size = New System.Drawing.Size(9, 15)
        Me.pcbxUserArrow.TabIndex = 0
        Me.pcbxUserArrow.TabStop = False
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.Transparent
        Me.pnlTitle.BackgroundImage = My.Resources.aboutBckgr
        Me.pnlTitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Controls.Add(Me.pcbxIcon)
        Me.pnlTitle.Controls.Add(Me.pnlCtrlBox)
        Me.pnlTitle.Controls.Add(Me.lblLineTop)
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(692, 30)
        Me.pnlTitle.TabIndex = 16
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lblTitle.Location = New System.Drawing.Point(31, 7)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(63, 16)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "FenlaRen"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pcbxIcon
        '
        Me.pcbxIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pcbxIcon.Image = My.Resources.FenlaRen32_bw
        Me.pcbxIcon.Location = New System.Drawing.Point(1, 1)
        Me.pcbxIcon.Name = "pcbxIcon"
        Me.pcbxIcon.Size = New System.Drawing.Size(28, 28)
        Me.pcbxIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcbxIcon.TabIndex = 5
        Me.pcbxIcon.TabStop = False
        '
        'pnlCtrlBox
        '
        Me.pnlCtrlBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.pnlCtrlBox.BackgroundImage = CType(resources.GetObject("pnlCtrlBox.BackgroundImage"), System.Drawing.Image)
        Me.pnlCtrlBox.Controls.Add(Me.pcbx3)
        Me.pnlCtrlBox.Controls.Add(Me.pcbx2)
        Me.pnlCtrlBox.Controls.Add(Me.pcbx1)
        Me.pnlCtrlBox.Location = New System.Drawing.Point(606, 2)
        Me.pnlCtrlBox.Name = "pnlCtrlBox"
        Me.pnlCtrlBox.Size = New System.Drawing.Size(85, 27)
        Me.pnlCtrlBox.TabIndex = 4
        '
        'pcbx3
        '
        Me.pcbx3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pcbx3.Location = New System.Drawing.Point(56, 1)
        Me.pcbx3.Name = "pcbx3"
        Me.pcbx3.Size = New System.Drawing.Size(22, 25)
        Me.pcbx3.TabIndex = 2
        Me.pcbx3.TabStop = False
        '
        'pcbx2
        '
        Me.pcbx2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pcbx2.Location = New System.Drawing.Point(31, 1)
        Me.pcbx2.Name = "pcbx2"
        Me.pcbx2.Size = New System.Drawing.Size(22, 25)
        Me.pcbx2.TabIndex = 1
        Me.pcbx2.TabStop = False
        '
        'pcbx1
        '
        Me.pcbx1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pcbx1.Location = New System.Drawing.Point(5, 1)
        Me.pcbx1.Name = "pcbx1"
        Me.pcbx1.Size = New System.Drawing.Size(22, 25)
        Me.pcbx1.TabIndex = 0
        Me.pcbx1.TabStop = False
        '
        'lblLineTop
        '
        Me.lblLineTop.BackColor = System.Drawing.Color.RosyBrown
        Me.lblLineTop.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.lblLineTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLineTop.Font = New System.Drawing.Font("Lucida Sans Unicode", 33.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineTop.ForeColor = System.Drawing.Color.White
        Me.lblLineTop.Location = New System.Drawing.Point(0, 0)
        Me.lblLineTop.Name = "lblLineTop"
        Me.lblLineTop.Size = New System.Drawing.Size(692, 1)
        Me.lblLineTop.TabIndex = 3
        Me.lblLineTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLineRight
        '
        Me.lblLineRight.BackColor = System.Drawing.Color.RosyBrown
        Me.lblLineRight.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.lblLineRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblLineRight.Font = New System.Drawing.Font("Lucida Sans Unicode", 33.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineRight.ForeColor = System.Drawing.Color.White
        Me.lblLineRight.Location = New System.Drawing.Point(691, 0)
        Me.lblLineRight.Name = "lblLineRight"
        Me.lblLineRight.Size = New System.Drawing.Size(1, 359)
        Me.lblLineRight.TabIndex = 20
        Me.lblLineRight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLineLeft
        '
        Me.lblLineLeft.BackColor = System.Drawing.Color.RosyBrown
        Me.lblLineLeft.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.lblLineLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLineLeft.Font = New System.Drawing.Font("Lucida Sans Unicode", 33.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineLeft.ForeColor = System.Drawing.Color.White
        Me.lblLineLeft.Location = New System.Drawing.Point(0, 0)
        Me.lblLineLeft.Name = "lblLineLeft"
        Me.lblLineLeft.Size = New System.Drawing.Size(1, 359)
        Me.lblLineLeft.TabIndex = 19
        Me.lblLineLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLineBottom
        '
        Me.lblLineBottom.BackColor = System.Drawing.Color.RosyBrown
        Me.lblLineBottom.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.lblLineBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblLineBottom.Font = New System.Drawing.Font("Lucida Sans Unicode", 33.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineBottom.ForeColor = System.Drawing.Color.White
        Me.lblLineBottom.Location = New System.Drawing.Point(0, 359)
        Me.lblLineBottom.Name = "lblLineBottom"
        Me.lblLineBottom.Size = New System.Drawing.Size(692, 1)
        Me.lblLineBottom.TabIndex = 18
        Me.lblLineBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(692, 360)
        Me.Controls.Add(Me.lblLineRight)
        Me.Controls.Add(Me.lblLineLeft)
        Me.Controls.Add(Me.lblLineBottom)
        Me.Controls.Add(Me.pnlTitle)
        Me.Controls.Add(Me.pnlUserLogo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pbSchemaTreeOpen)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        Me.pnlAccount.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pbSchemaTreeOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUserLogo.ResumeLayout(False)
        CType(Me.ptbxSubscription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbxUserArrow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        CType(Me.pcbxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCtrlBox.ResumeLayout(False)
        CType(Me.pcbx3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbx2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
