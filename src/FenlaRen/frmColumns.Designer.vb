Namespace FenlaRen

Partial Class frmColumns
    Inherits System.Windows.Forms.Form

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As FenlaRen.XPButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txbxValue As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOk As FenlaRen.XPButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txbxValue = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOk = New FenlaRen.XPButton()
        Me.btnCancel = New FenlaRen.XPButton()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 8)
        Me.Label4.Size = New System.Drawing.Size(276, 20)
        Me.Label4.Text = "New column"
        '
        'Name, type and value
        '
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.Text = "Name:"
        Me.TextBox1.Location = New System.Drawing.Point(78, 34)
        Me.TextBox1.Size = New System.Drawing.Size(210, 20)
        Me.TextBox1.TabIndex = 0
        Me.Label2.Location = New System.Drawing.Point(12, 64)
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.Text = "Type:"
        Me.ComboBox1.Location = New System.Drawing.Point(78, 62)
        Me.ComboBox1.Size = New System.Drawing.Size(210, 21)
        Me.ComboBox1.TabIndex = 1
        Me.Label3.Location = New System.Drawing.Point(12, 92)
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.Text = "Value:"
        Me.txbxValue.Location = New System.Drawing.Point(78, 90)
        Me.txbxValue.Size = New System.Drawing.Size(210, 20)
        Me.txbxValue.TabIndex = 2
        '
        'Panel1: Ok and Cancel
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Size = New System.Drawing.Size(300, 44)
        Me.btnOk.Location = New System.Drawing.Point(126, 6)
        Me.btnOk.Size = New System.Drawing.Size(78, 32)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "Ok"
        Me.btnCancel.Location = New System.Drawing.Point(210, 6)
        Me.btnCancel.Size = New System.Drawing.Size(78, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnOk, Me.btnCancel})
        '
        'frmColumns
        '
        Me.ClientSize = New System.Drawing.Size(300, 164)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.Label1, Me.TextBox1, Me.Label2, Me.ComboBox1, Me.Label3, Me.txbxValue, Me.Panel1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Column"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

End Class

End Namespace
