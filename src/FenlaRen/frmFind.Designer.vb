Imports System.ComponentModel
Imports System.Windows.Forms
Namespace FenlaRen
Partial Class frmFind
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFind))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbxFind = New System.Windows.Forms.ComboBox
        Me.cbxReplace = New System.Windows.Forms.ComboBox
        Me.btnFind = New FenlaRen.XPButton
        Me.btnReplace = New FenlaRen.XPButton
        Me.btnReplaceAll = New FenlaRen.XPButton
        Me.btnClose = New FenlaRen.XPButton
        Me.chbMatch = New System.Windows.Forms.CheckBox
        Me.chbUp = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Найти:    "
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Заменить:"
        '
        'cbxFind
        '
        Me.cbxFind.Location = New System.Drawing.Point(93, 6)
        Me.cbxFind.Name = "cbxFind"
        Me.cbxFind.Size = New System.Drawing.Size(365, 21)
        Me.cbxFind.TabIndex = 2
        '
        'cbxReplace
        '
        Me.cbxReplace.Location = New System.Drawing.Point(93, 37)
        Me.cbxReplace.Name = "cbxReplace"
        Me.cbxReplace.Size = New System.Drawing.Size(365, 21)
        Me.cbxReplace.TabIndex = 3
        '
        'btnFind
        '
        Me.btnFind.BackColor = System.Drawing.SystemColors.Window
        Me.btnFind.ButtonTipText = ""
        Me.btnFind.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnFind.Image = Nothing
        Me.btnFind.ImageAlign = FenlaRen.XPButton.ImageAligns.Left
        Me.btnFind.Location = New System.Drawing.Point(471, 5)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(92, 25)
        Me.btnFind.TabIndex = 4
        Me.btnFind.Text = "Найти"
        '
        'btnReplace
        '
        Me.btnReplace.BackColor = System.Drawing.SystemColors.Window
        Me.btnReplace.ButtonTipText = ""
        Me.btnReplace.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnReplace.Image = Nothing
        Me.btnReplace.ImageAlign = FenlaRen.XPButton.ImageAligns.Right
        Me.btnReplace.Location = New System.Drawing.Point(471, 37)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(92, 25)
        Me.btnReplace.TabIndex = 5
        Me.btnReplace.Text = "Заменить   "
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.BackColor = System.Drawing.SystemColors.Window
        Me.btnReplaceAll.ButtonTipText = ""
        Me.btnReplaceAll.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnReplaceAll.Image = Nothing
        Me.btnReplaceAll.ImageAlign = FenlaRen.XPButton.ImageAligns.Left
        Me.btnReplaceAll.Location = New System.Drawing.Point(471, 69)
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Size = New System.Drawing.Size(92, 26)
        Me.btnReplaceAll.TabIndex = 6
        Me.btnReplaceAll.Text = "Заменить всё"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Window
        Me.btnClose.ButtonTipText = ""
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnClose.Image = Nothing
        Me.btnClose.ImageAlign = FenlaRen.XPButton.ImageAligns.Left
        Me.btnClose.Location = New System.Drawing.Point(471, 101)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(92, 26)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Закрыть"
        '
        'chbMatch
        '
        Me.chbMatch.Location = New System.Drawing.Point(93, 75)
        Me.chbMatch.Name = "chbMatch"
        Me.chbMatch.Size = New System.Drawing.Size(103, 19)
        Me.chbMatch.TabIndex = 9
        Me.chbMatch.Text = "Учет регистра"
        '
        'chbUp
        '
        Me.chbUp.Location = New System.Drawing.Point(234, 75)
        Me.chbUp.Name = "chbUp"
        Me.chbUp.Size = New System.Drawing.Size(103, 19)
        Me.chbUp.TabIndex = 10
        Me.chbUp.Text = "Вверх"
        '
        'frmFind
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(572, 133)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chbUp, Me.chbMatch, Me.btnClose, Me.btnReplaceAll, Me.btnReplace, Me.btnFind, Me.cbxReplace, Me.cbxFind, Me.Label2, Me.Label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Поиск"
        Me.ResumeLayout(False)

    End Sub


#Region " Windows Form Designer generated code "


    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


#End Region
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chbUp As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chbMatch As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As FenlaRen.XPButton
    Friend WithEvents cbxFind As System.Windows.Forms.ComboBox
    Friend WithEvents btnReplaceAll As FenlaRen.XPButton
    Friend WithEvents cbxReplace As System.Windows.Forms.ComboBox
    Friend WithEvents btnReplace As FenlaRen.XPButton
    Friend WithEvents btnFind As FenlaRen.XPButton
End Class
End Namespace
