Namespace FenlaRen
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstall
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As FenlaRen.XPButton
    Friend WithEvents Button2 As FenlaRen.XPButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New FenlaRen.XPButton()
        Me.Button2 = New FenlaRen.XPButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.TextBox1})
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Size = New System.Drawing.Size(316, 100)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(296, 36)
        Me.Label1.Text = "This is an evaluation copy; this feature needs a registered copy."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 50)
        Me.Label2.Size = New System.Drawing.Size(296, 16)
        Me.Label2.Text = "Registration key:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 68)
        Me.TextBox1.Size = New System.Drawing.Size(296, 20)
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(148, 116)
        Me.Button2.Size = New System.Drawing.Size(84, 23)
        Me.Button2.Text = "Register"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(240, 116)
        Me.Button1.Size = New System.Drawing.Size(84, 23)
        Me.Button1.Text = "Close"
        '
        'frmInstall
        '
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(332, 148)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.Button2, Me.Button1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstall"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Register"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

#End Region

End Class
End Namespace
