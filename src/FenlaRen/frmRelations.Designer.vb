Namespace FenlaRen
Partial Class frmRelations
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

    Friend WithEvents menuTreeAdd As System.Windows.Forms.MenuItem
    Friend WithEvents menuTreeSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents menuTreeDesign As System.Windows.Forms.MenuItem
    Friend WithEvents menuTreeDelete As System.Windows.Forms.MenuItem
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

    Private WithEvents menuTree As System.Windows.Forms.ContextMenu
    Friend WithEvents btnOk As FenlaRen.XPButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnHelp As FenlaRen.XPButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.menuTree = New System.Windows.Forms.ContextMenu()
        Me.menuTreeDesign = New System.Windows.Forms.MenuItem()
        Me.menuTreeAdd = New System.Windows.Forms.MenuItem()
        Me.menuTreeSeparator = New System.Windows.Forms.MenuItem()
        Me.menuTreeDelete = New System.Windows.Forms.MenuItem()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOk = New FenlaRen.XPButton()
        Me.btnHelp = New FenlaRen.XPButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuTree
        '
        Me.menuTree.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuTreeDesign, Me.menuTreeAdd, Me.menuTreeSeparator, Me.menuTreeDelete})
        Me.menuTreeDesign.Index = 0
        Me.menuTreeDesign.Text = "Design table"
        Me.menuTreeAdd.Index = 1
        Me.menuTreeAdd.Text = "Add child table"
        Me.menuTreeSeparator.Index = 2
        Me.menuTreeSeparator.Text = "-"
        Me.menuTreeDelete.Index = 3
        Me.menuTreeDelete.Text = "Delete table"
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenu = Me.menuTree
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnOk, Me.btnHelp})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(300, 44)
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(40, 8)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 28)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(180, 8)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(80, 28)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "Help"
        '
        'frmRelations
        '
        Me.ClientSize = New System.Drawing.Size(300, 320)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TreeView1, Me.Panel1})
        Me.MinimizeBox = False
        Me.Name = "frmRelations"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Relationships"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
