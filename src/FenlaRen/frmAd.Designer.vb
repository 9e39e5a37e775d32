Namespace FenlaRen
Partial Class frmAd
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

    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As FenlaRen.XPButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New FenlaRen.XPButton()
        Me.SuspendLayout()
        '
        'Panel2: the title bar with the close label
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Size = New System.Drawing.Size(320, 20)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Size = New System.Drawing.Size(20, 20)
        Me.Label1.Text = "X"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Panel2.Controls.Add(Me.Label1)
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.Label2.Location = New System.Drawing.Point(70, 12)
        Me.Label2.Size = New System.Drawing.Size(238, 48)
        Me.Label2.Text = "If you like this program, please support it."
        Me.PictureBox2.Location = New System.Drawing.Point(12, 70)
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.Location = New System.Drawing.Point(50, 70)
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.Location = New System.Drawing.Point(88, 70)
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.Label3.Location = New System.Drawing.Point(130, 78)
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.Text = "Donate"
        Me.Button1.Location = New System.Drawing.Point(228, 70)
        Me.Button1.Size = New System.Drawing.Size(80, 32)
        Me.Button1.Text = "Donate"
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.PictureBox1, Me.Label2, Me.PictureBox2, Me.PictureBox3, Me.PictureBox4, Me.Label3, Me.Button1})
        '
        'frmAd
        '
        Me.ClientSize = New System.Drawing.Size(320, 134)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.Panel2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
