Imports System.ComponentModel

Namespace FenlaRen
Partial Class frmFilter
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
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
  Friend WithEvents btnClose As FenlaRen.XPButton
  Friend WithEvents btnHelp As FenlaRen.XPButton
  Friend WithEvents btnFilter As FenlaRen.XPButton

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Private Sub InitializeComponent()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.DataGrid1 = New System.Windows.Forms.DataGrid()
    Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.btnFilter = New FenlaRen.XPButton()
    Me.btnClose = New FenlaRen.XPButton()
    Me.btnHelp = New FenlaRen.XPButton()
    Me.GroupBox1.SuspendLayout()
    CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.DataGrid1)
    Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(560, 100)
    '
    'DataGrid1
    '
    Me.DataGrid1.CaptionVisible = False
    Me.DataGrid1.DataMember = ""
    Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DataGrid1.Name = "DataGrid1"
    Me.DataGrid1.TabIndex = 0
    '
    'RichTextBox1
    '
    Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.RichTextBox1.Name = "RichTextBox1"
    Me.RichTextBox1.ReadOnly = True
    Me.RichTextBox1.TabIndex = 1
    '
    'Panel1
    '
    Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnFilter, Me.btnClose, Me.btnHelp})
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(560, 44)
    '
    'btnFilter
    '
    Me.btnFilter.Location = New System.Drawing.Point(150, 8)
    Me.btnFilter.Name = "btnFilter"
    Me.btnFilter.Size = New System.Drawing.Size(80, 28)
    Me.btnFilter.TabIndex = 2
    Me.btnFilter.Text = "Filter"
    '
    'btnClose
    '
    Me.btnClose.Location = New System.Drawing.Point(240, 8)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(80, 28)
    Me.btnClose.TabIndex = 3
    Me.btnClose.Text = "Close"
    '
    'btnHelp
    '
    Me.btnHelp.Location = New System.Drawing.Point(330, 8)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(80, 28)
    Me.btnHelp.TabIndex = 4
    Me.btnHelp.Text = "Help"
    '
    'frmFilter
    '
    Me.ClientSize = New System.Drawing.Size(560, 220)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.RichTextBox1, Me.GroupBox1, Me.Panel1})
    Me.MinimizeBox = False
    Me.Name = "frmFilter"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Filter records"
    Me.GroupBox1.ResumeLayout(True)
    CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.ResumeLayout(False)
  End Sub

End Class
End Namespace
