Namespace FenlaRen
    Partial Class DBTreeView
        Inherits System.Windows.Forms.UserControl

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.Container

        Friend WithEvents Seprtr3 As System.Windows.Forms.ProgressBar
        Friend WithEvents Seprtr2 As System.Windows.Forms.ProgressBar
        Friend WithEvents Seprtr1 As System.Windows.Forms.ProgressBar
        Friend WithEvents lblRows As System.Windows.Forms.Label
        Friend WithEvents lblRow As System.Windows.Forms.Label
        Friend WithEvents lblField As System.Windows.Forms.Label
        Friend WithEvents lblTable As System.Windows.Forms.Label
        Friend WithEvents BottomPanel As System.Windows.Forms.Panel
        Friend WithEvents TopPanel As System.Windows.Forms.Panel
        Public WithEvents DBtrVw As System.Windows.Forms.TreeView
        Friend WithEvents TextBoxLabel As System.Windows.Forms.Label
        Friend WithEvents TreeTextBox As System.Windows.Forms.RichTextBox
        Friend WithEvents MenuItemEdit As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditEdit As System.Windows.Forms.MenuItem
        Private WithEvents menuEdit As System.Windows.Forms.ContextMenu
        Friend WithEvents MenuEdit_1 As System.Windows.Forms.MenuItem
        Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
        Friend WithEvents MenuEditFont As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEdit_3 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditReplace As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditInsert As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEdit_2 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditFindNext As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditFind As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditInsert1 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditDelete As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditPaste As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditCopy As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditInsert2 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditCut As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditInsert3 As System.Windows.Forms.MenuItem
        Friend WithEvents HideXMLTree As System.Windows.Forms.Label

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.TopPanel = New System.Windows.Forms.Panel()
            Me.DBtrVw = New System.Windows.Forms.TreeView()
            Me.TreeTextBox = New System.Windows.Forms.RichTextBox()
            Me.TextBoxLabel = New System.Windows.Forms.Label()
            Me.HideXMLTree = New System.Windows.Forms.Label()
            Me.BottomPanel = New System.Windows.Forms.Panel()
            Me.lblTable = New System.Windows.Forms.Label()
            Me.lblField = New System.Windows.Forms.Label()
            Me.lblRow = New System.Windows.Forms.Label()
            Me.lblRows = New System.Windows.Forms.Label()
            Me.Seprtr1 = New System.Windows.Forms.ProgressBar()
            Me.Seprtr2 = New System.Windows.Forms.ProgressBar()
            Me.Seprtr3 = New System.Windows.Forms.ProgressBar()
            Me.dlgFont = New System.Windows.Forms.FontDialog()
            Me.MenuItemEdit = New System.Windows.Forms.MenuItem()
            Me.MenuEditEdit = New System.Windows.Forms.MenuItem()
            Me.MenuEditInsert = New System.Windows.Forms.MenuItem()
            Me.MenuEditInsert1 = New System.Windows.Forms.MenuItem()
            Me.MenuEditInsert2 = New System.Windows.Forms.MenuItem()
            Me.MenuEditInsert3 = New System.Windows.Forms.MenuItem()
            Me.MenuEdit_1 = New System.Windows.Forms.MenuItem()
            Me.MenuEditCut = New System.Windows.Forms.MenuItem()
            Me.MenuEditCopy = New System.Windows.Forms.MenuItem()
            Me.MenuEditPaste = New System.Windows.Forms.MenuItem()
            Me.MenuEditDelete = New System.Windows.Forms.MenuItem()
            Me.MenuEdit_2 = New System.Windows.Forms.MenuItem()
            Me.MenuEditFind = New System.Windows.Forms.MenuItem()
            Me.MenuEditFindNext = New System.Windows.Forms.MenuItem()
            Me.MenuEditReplace = New System.Windows.Forms.MenuItem()
            Me.MenuEdit_3 = New System.Windows.Forms.MenuItem()
            Me.MenuEditFont = New System.Windows.Forms.MenuItem()
            Me.menuEdit = New System.Windows.Forms.ContextMenu()
            Me.TopPanel.SuspendLayout()
            Me.BottomPanel.SuspendLayout()
            Me.SuspendLayout()
            '
            'TopPanel
            '
            Me.TopPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.HideXMLTree, Me.TextBoxLabel, Me.TreeTextBox, Me.DBtrVw})
            Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TopPanel.Name = "TopPanel"
            Me.TopPanel.Size = New System.Drawing.Size(400, 280)
            '
            'DBtrVw
            '
            Me.DBtrVw.ContextMenu = Me.menuEdit
            Me.DBtrVw.Dock = System.Windows.Forms.DockStyle.Fill
            Me.DBtrVw.HideSelection = False
            Me.DBtrVw.Name = "DBtrVw"
            Me.DBtrVw.Size = New System.Drawing.Size(400, 280)
            Me.DBtrVw.TabIndex = 0
            '
            'TreeTextBox
            '
            Me.TreeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.TreeTextBox.Name = "TreeTextBox"
            Me.TreeTextBox.Size = New System.Drawing.Size(100, 50)
            Me.TreeTextBox.TabIndex = 1
            Me.TreeTextBox.Visible = False
            '
            'TextBoxLabel
            '
            Me.TextBoxLabel.BackColor = System.Drawing.SystemColors.Info
            Me.TextBoxLabel.Name = "TextBoxLabel"
            Me.TextBoxLabel.Size = New System.Drawing.Size(100, 16)
            Me.TextBoxLabel.Visible = False
            '
            'HideXMLTree
            '
            Me.HideXMLTree.BackColor = System.Drawing.SystemColors.Window
            Me.HideXMLTree.Name = "HideXMLTree"
            Me.HideXMLTree.Visible = False
            '
            'BottomPanel
            '
            Me.BottomPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.Seprtr3, Me.Seprtr2, Me.Seprtr1, Me.lblRows, Me.lblRow, Me.lblField, Me.lblTable})
            Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.BottomPanel.Location = New System.Drawing.Point(0, 280)
            Me.BottomPanel.Name = "BottomPanel"
            Me.BottomPanel.Size = New System.Drawing.Size(400, 20)
            '
            'lblTable
            '
            Me.lblTable.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
            Me.lblTable.Location = New System.Drawing.Point(2, 3)
            Me.lblTable.Name = "lblTable"
            Me.lblTable.Size = New System.Drawing.Size(130, 16)
            '
            'lblField
            '
            Me.lblField.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.lblField.Location = New System.Drawing.Point(136, 3)
            Me.lblField.Name = "lblField"
            Me.lblField.Size = New System.Drawing.Size(106, 16)
            '
            'lblRow
            '
            Me.lblRow.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.lblRow.Location = New System.Drawing.Point(246, 3)
            Me.lblRow.Name = "lblRow"
            Me.lblRow.Size = New System.Drawing.Size(70, 16)
            '
            'lblRows
            '
            Me.lblRows.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.lblRows.Location = New System.Drawing.Point(320, 3)
            Me.lblRows.Name = "lblRows"
            Me.lblRows.Size = New System.Drawing.Size(78, 16)
            '
            'Seprtr1
            '
            Me.Seprtr1.Location = New System.Drawing.Point(318, 2)
            Me.Seprtr1.Name = "Seprtr1"
            Me.Seprtr1.Size = New System.Drawing.Size(2, 17)
            '
            'Seprtr2
            '
            Me.Seprtr2.Location = New System.Drawing.Point(244, 2)
            Me.Seprtr2.Name = "Seprtr2"
            Me.Seprtr2.Size = New System.Drawing.Size(2, 17)
            '
            'Seprtr3
            '
            Me.Seprtr3.Location = New System.Drawing.Point(134, 2)
            Me.Seprtr3.Name = "Seprtr3"
            Me.Seprtr3.Size = New System.Drawing.Size(2, 17)
            '
            'MenuItemEdit
            '
            Me.MenuItemEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuEditEdit, Me.MenuEditInsert, Me.MenuEdit_1, Me.MenuEditCut, Me.MenuEditCopy, Me.MenuEditPaste, Me.MenuEditDelete, Me.MenuEdit_2, Me.MenuEditFind, Me.MenuEditFindNext, Me.MenuEditReplace, Me.MenuEdit_3, Me.MenuEditFont})
            Me.MenuItemEdit.Text = "&Edit"
            Me.MenuEditEdit.Text = "&Edit Node"
            Me.MenuEditInsert.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuEditInsert1, Me.MenuEditInsert2, Me.MenuEditInsert3})
            Me.MenuEditInsert.Text = "&Insert"
            Me.MenuEditInsert1.Text = "&Copied Row"
            Me.MenuEditInsert2.Enabled = False
            Me.MenuEditInsert2.Text = "New &Row"
            Me.MenuEditInsert3.Enabled = False
            Me.MenuEditInsert3.Text = "New &Field"
            Me.MenuEdit_1.Text = "-"
            Me.MenuEditCut.Text = "Cu&t"
            Me.MenuEditCopy.Text = "&Copy"
            Me.MenuEditPaste.Text = "&Paste"
            Me.MenuEditDelete.Text = "&Delete"
            Me.MenuEdit_2.Text = "-"
            Me.MenuEditFind.Text = "&Find..."
            Me.MenuEditFindNext.Shortcut = System.Windows.Forms.Shortcut.F3
            Me.MenuEditFindNext.Text = "Find &Next"
            Me.MenuEditReplace.Text = "&Replace..."
            Me.MenuEdit_3.Text = "-"
            Me.MenuEditFont.Text = "F&ont..."
            '
            'DBTreeView
            '
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TopPanel, Me.BottomPanel})
            Me.Name = "DBTreeView"
            Me.Size = New System.Drawing.Size(400, 300)
            Me.TopPanel.ResumeLayout(False)
            Me.BottomPanel.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

        'Component overrides dispose to clean up the component list.
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class
End Namespace
