Imports System.Resources

Namespace FenlaRen
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUTFConvert
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUTFConvert))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblEncoding = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New FenlaRen.XPButton
        Me.btnOk = New FenlaRen.XPButton
        Me.btnHelp = New FenlaRen.XPButton
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblEncoding, Me.Label3, Me.ComboBox1, Me.Label2, Me.ProgressBar1, Me.Label1})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = ChrW(1)
        Me.Panel1.Size = New System.Drawing.Size(292, 72)
        Me.Panel1.TabIndex = 0
        '
        'lblEncoding
        '
        Me.lblEncoding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncoding.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblEncoding.Location = New System.Drawing.Point(122, 22)
        Me.lblEncoding.Name = ChrW(12)
        Me.lblEncoding.Size = New System.Drawing.Size(160, 16)
        Me.lblEncoding.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 22)
        Me.Label3.Name = ChrW(6)
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = ChrW(7)
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(112, 44)
        Me.ComboBox1.Name = ChrW(26)
        Me.ComboBox1.Size = New System.Drawing.Size(169, 21)
        Me.ComboBox1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 40)
        Me.Label2.Name = ChrW(28)
        Me.Label2.Size = New System.Drawing.Size(99, 26)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = ChrW(30)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(160, 12)
        Me.ProgressBar1.Name = ChrW(32)
        Me.ProgressBar1.Size = New System.Drawing.Size(122, 2)
        Me.ProgressBar1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = ChrW(34)
        Me.Label1.Size = New System.Drawing.Size(155, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ChrW(36)
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Window
        Me.btnCancel.ButtonTipText = ""
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnCancel.Image = Nothing
        Me.btnCancel.ImageAlign = FenlaRen.XPButton.ImageAligns.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(20, 80)
        Me.btnCancel.Name = ChrW(38)
        Me.btnCancel.Size = New System.Drawing.Size(70, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = ChrW(40)
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Window
        Me.btnOk.ButtonTipText = ""
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOk.Image = Nothing
        Me.btnOk.ImageAlign = FenlaRen.XPButton.ImageAligns.MiddleLeft
        Me.btnOk.Location = New System.Drawing.Point(111, 80)
        Me.btnOk.Name = ChrW(42)
        Me.btnOk.Size = New System.Drawing.Size(70, 25)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "Ok"
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Window
        Me.btnHelp.ButtonTipText = ""
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnHelp.Image = Nothing
        Me.btnHelp.ImageAlign = FenlaRen.XPButton.ImageAligns.MiddleLeft
        Me.btnHelp.Location = New System.Drawing.Point(202, 80)
        Me.btnHelp.Name = ChrW(44)
        Me.btnHelp.Size = New System.Drawing.Size(70, 25)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = ChrW(46)
        '
        'frmUTFConvert
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 117)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.btnOk, Me.btnCancel, Me.Panel1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject(ChrW(48)), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ChrW(50)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ChrW(52)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblEncoding As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnHelp As FenlaRen.XPButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As FenlaRen.XPButton
    Friend WithEvents btnOk As FenlaRen.XPButton
End Class
End Namespace
