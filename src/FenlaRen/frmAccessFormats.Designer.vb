Namespace FenlaRen
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccessFormats
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.r95 = New System.Windows.Forms.RadioButton()
        Me.r97 = New System.Windows.Forms.RadioButton()
        Me.r2000 = New System.Windows.Forms.RadioButton()
        Me.r2003 = New System.Windows.Forms.RadioButton()
        Me.btnOk = New FenlaRen.XPButton()
        Me.btnCancel = New FenlaRen.XPButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.r95, Me.r97, Me.r2000, Me.r2003})
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Size = New System.Drawing.Size(176, 108)
        '
        'r95 / r97 / r2000 / r2003
        '
        Me.r95.Location = New System.Drawing.Point(12, 6)
        Me.r95.Size = New System.Drawing.Size(150, 22)
        Me.r95.Text = "Access 95"
        Me.r97.Location = New System.Drawing.Point(12, 30)
        Me.r97.Size = New System.Drawing.Size(150, 22)
        Me.r97.Text = "Access 97"
        Me.r2000.Checked = True
        Me.r2000.Location = New System.Drawing.Point(12, 54)
        Me.r2000.Size = New System.Drawing.Size(150, 22)
        Me.r2000.Text = "Access 2000"
        Me.r2003.Location = New System.Drawing.Point(12, 78)
        Me.r2003.Size = New System.Drawing.Size(150, 22)
        Me.r2003.Text = "Access 2002-2003"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(8, 124)
        Me.btnOk.Size = New System.Drawing.Size(84, 23)
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(100, 124)
        Me.btnCancel.Size = New System.Drawing.Size(84, 23)
        Me.btnCancel.Text = "Cancel"
        '
        'frmAccessFormats
        '
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(192, 156)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.btnOk, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccessFormats"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Access version"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents r2003 As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As FenlaRen.XPButton
    Friend WithEvents r2000 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As FenlaRen.XPButton
    Friend WithEvents r97 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents r95 As System.Windows.Forms.RadioButton
End Class
End Namespace
