Namespace FenlaRen
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilterDate
    Inherits System.Windows.Forms.Form

    'Form captura dispose para limpar a lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox2 As FenlaRen.DateTimeTextBox
    Friend WithEvents btnFilter As FenlaRen.XPButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClear As FenlaRen.XPButton
    Friend WithEvents btnClose As FenlaRen.XPButton
    Friend WithEvents TextBox1 As FenlaRen.DateTimeTextBox

    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New FenlaRen.DateTimeTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox2 = New FenlaRen.DateTimeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnFilter = New FenlaRen.XPButton()
        Me.btnClear = New FenlaRen.XPButton()
        Me.btnClose = New FenlaRen.XPButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(276, 20)
        Me.Label3.Text = "Show the rows whose date (MM/DD/YYYY) is"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(12, 38)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(96, 38)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(180, 20)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Stencil = FenlaRen.DateTimeTextBox.Stencils.MMDDYYYY
        Me.TextBox1.DelimiterChar = "/"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(276, 20)
        Me.Label1.Text = "The second condition may stay empty."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(276, 20)
        Me.Label2.Text = "and"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(12, 90)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox2.TabIndex = 2
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(96, 90)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(180, 20)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Stencil = FenlaRen.DateTimeTextBox.Stencils.MMDDYYYY
        Me.TextBox2.DelimiterChar = "/"
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(14, 8)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(80, 28)
        Me.btnFilter.TabIndex = 10
        Me.btnFilter.Text = "Filter"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(108, 8)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 28)
        Me.btnClear.TabIndex = 11
        Me.btnClear.Text = "Clear"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(202, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 28)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnFilter, Me.btnClear, Me.btnClose})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(300, 44)
        '
        'frmFilterDate
        '
        Me.ClientSize = New System.Drawing.Size(300, 184)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.ComboBox1, Me.TextBox1, Me.Label1, Me.Label2, Me.ComboBox2, Me.TextBox2, Me.Panel1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFilterDate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filter (date)"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
