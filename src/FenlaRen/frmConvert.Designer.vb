Namespace RenmeVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvert
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents rbAllTables As System.Windows.Forms.RadioButton
    Friend WithEvents rbCurrentTable As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnHelp As FenlaRen.XPButton
    Public WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents btnCancel As FenlaRen.XPButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOk As FenlaRen.XPButton
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.lbl = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbAllTables = New System.Windows.Forms.RadioButton()
        Me.rbCurrentTable = New System.Windows.Forms.RadioButton()
        Me.btnOk = New FenlaRen.XPButton()
        Me.btnCancel = New FenlaRen.XPButton()
        Me.btnHelp = New FenlaRen.XPButton()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1 (17 icons; the menus and the list read them by index)
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        For i As Integer = 0 To 16
            Me.ImageList1.Images.Add(AppImages.StringImage(AppImages.gif))
        Next
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Size = New System.Drawing.Size(300, 16)
        Me.Label1.Text = "Export the data to:"
        '
        'ListView1
        '
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(12, 28)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(200, 180)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 0
        Me.ListView1.View = System.Windows.Forms.View.List
        ' Each item's Tag is the file extension; its first three letters pick the export.
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() { _
            New System.Windows.Forms.ListViewItem("TXT", 11) With {.Tag = "txt"}, _
            New System.Windows.Forms.ListViewItem("CSV", 12) With {.Tag = "csv"}, _
            New System.Windows.Forms.ListViewItem("HTML", 2) With {.Tag = "htm"}, _
            New System.Windows.Forms.ListViewItem("Access", 13) With {.Tag = "mdb"}, _
            New System.Windows.Forms.ListViewItem("Excel", 14) With {.Tag = "xls"}, _
            New System.Windows.Forms.ListViewItem("SQL Server", 6) With {.Tag = "sql"}, _
            New System.Windows.Forms.ListViewItem("PDF", 8) With {.Tag = "pdf"}, _
            New System.Windows.Forms.ListViewItem("Word", 10) With {.Tag = "docx"}, _
            New System.Windows.Forms.ListViewItem("JSON", 16) With {.Tag = "json"}})
        '
        'lbl
        '
        Me.lbl.Location = New System.Drawing.Point(12, 214)
        Me.lbl.Size = New System.Drawing.Size(300, 16)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbAllTables)
        Me.GroupBox1.Controls.Add(Me.rbCurrentTable)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(222, 28)
        Me.GroupBox1.Size = New System.Drawing.Size(110, 70)
        Me.GroupBox1.Text = "Excel"
        '
        'rbAllTables
        '
        Me.rbAllTables.Checked = True
        Me.rbAllTables.Location = New System.Drawing.Point(8, 18)
        Me.rbAllTables.Size = New System.Drawing.Size(98, 20)
        Me.rbAllTables.Text = "All tables"
        '
        'rbCurrentTable
        '
        Me.rbCurrentTable.Location = New System.Drawing.Point(8, 42)
        Me.rbCurrentTable.Size = New System.Drawing.Size(98, 20)
        Me.rbCurrentTable.Text = "Current table"
        '
        'btnOk
        '
        Me.btnOk.Enabled = False
        Me.btnOk.Location = New System.Drawing.Point(222, 128)
        Me.btnOk.Size = New System.Drawing.Size(110, 23)
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(222, 156)
        Me.btnCancel.Size = New System.Drawing.Size(110, 23)
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(222, 184)
        Me.btnHelp.Size = New System.Drawing.Size(110, 23)
        Me.btnHelp.Text = "Help"
        '
        'dlgSave
        '
        Me.dlgSave.Title = "Export"
        '
        'frmConvert
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(344, 238)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ListView1, Me.lbl, Me.GroupBox1, Me.btnOk, Me.btnCancel, Me.btnHelp})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConvert"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
