Namespace FenlaRen
	Partial Class frmTreeRowEdit
		Inherits System.Windows.Forms.Form

		Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
		Friend WithEvents btnClose As XPButton
		Friend WithEvents btnOk As XPButton
		Friend WithEvents btnHelp As XPButton
		Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
		Friend WithEvents Panel1 As System.Windows.Forms.Panel

		'Form overrides dispose to clean up the component list.
		Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing Then
				If Not (components Is Nothing) Then
					components.Dispose()
				End If
			End If
			MyBase.Dispose(disposing)
		End Sub

		'Required by the Windows Form Designer
		Private components As System.ComponentModel.IContainer

		'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.  
		'Do not modify it using the code editor.
		<System.Diagnostics.DebuggerStepThrough()> _
		Private Sub InitializeComponent()
			Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTreeRowEdit))
			Me.Panel1 = New System.Windows.Forms.Panel()
			Me.GroupBox1 = New System.Windows.Forms.GroupBox()
			Me.btnOk = New FenlaRen.XPButton()
			Me.btnHelp = New FenlaRen.XPButton()
			Me.btnClose = New FenlaRen.XPButton()
			Me.DataGrid1 = New System.Windows.Forms.DataGrid()
			Me.Panel1.SuspendLayout()
			Me.GroupBox1.SuspendLayout()
			CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
			Me.SuspendLayout()
			'
			'Panel1
			'
			Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
			Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.DataGrid1})
			Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
			Me.Panel1.Name = "Panel1"
			Me.Panel1.Size = New System.Drawing.Size(260, 197)
			Me.Panel1.TabIndex = 0
			'
			'GroupBox1
			'
			Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnOk, Me.btnHelp, Me.btnClose})
			Me.GroupBox1.Location = New System.Drawing.Point(6, 144)
			Me.GroupBox1.Name = "GroupBox1"
			Me.GroupBox1.Size = New System.Drawing.Size(246, 48)
			Me.GroupBox1.TabIndex = 10
			Me.GroupBox1.TabStop = False
			'
			'btnOk
			'
			Me.btnOk.BackColor = System.Drawing.SystemColors.Window
			Me.btnOk.ButtonTipText = ""
			Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.None
			Me.btnOk.Image = Nothing
			Me.btnOk.ImageAlign = FenlaRen.XPButton.ImageAligns.VCenterHLeft
			Me.btnOk.Location = New System.Drawing.Point(13, 13)
			Me.btnOk.Name = "btnOk"
			Me.btnOk.Size = New System.Drawing.Size(60, 30)
			Me.btnOk.TabIndex = 12
			Me.btnOk.Text = "Ok"
			'
			'btnHelp
			'
			Me.btnHelp.BackColor = System.Drawing.SystemColors.Window
			Me.btnHelp.ButtonTipText = ""
			Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.None
			Me.btnHelp.Image = Nothing
			Me.btnHelp.ImageAlign = FenlaRen.XPButton.ImageAligns.VCenterHLeft
			Me.btnHelp.Location = New System.Drawing.Point(93, 13)
			Me.btnHelp.Name = "btnHelp"
			Me.btnHelp.Size = New System.Drawing.Size(60, 30)
			Me.btnHelp.TabIndex = 11
			Me.btnHelp.Text = "Help"
			'
			'btnClose
			'
			Me.btnClose.BackColor = System.Drawing.SystemColors.Window
			Me.btnClose.ButtonTipText = ""
			Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.None
			Me.btnClose.Image = Nothing
			Me.btnClose.ImageAlign = FenlaRen.XPButton.ImageAligns.VCenterHLeft
			Me.btnClose.Location = New System.Drawing.Point(173, 13)
			Me.btnClose.Name = "btnClose"
			Me.btnClose.Size = New System.Drawing.Size(60, 30)
			Me.btnClose.TabIndex = 10
			Me.btnClose.Text = "Close"
			'
			'DataGrid1
			'
			Me.DataGrid1.DataMember = ""
			Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Top
			Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
			Me.DataGrid1.Name = "DataGrid1"
			Me.DataGrid1.Size = New System.Drawing.Size(256, 144)
			Me.DataGrid1.TabIndex = 0
			'
			'frmTreeRowEdit
			'
			Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
			Me.ClientSize = New System.Drawing.Size(260, 197)
			Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1})
			Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
			Me.MaximizeBox = False
			Me.Name = "frmTreeRowEdit"
			Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
			Me.Text = "Add / Edit Element"
			Me.Panel1.ResumeLayout(False)
			Me.GroupBox1.ResumeLayout(False)
			CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
			Me.ResumeLayout(False)

		End Sub

	End Class
End Namespace
