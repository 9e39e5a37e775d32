Namespace FenlaRen

Partial Class frmPasteMsg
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As FenlaRen.XPButton
    Friend WithEvents btnAfter As FenlaRen.XPButton
    Friend WithEvents btnBefore As FenlaRen.XPButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBefore = New FenlaRen.XPButton()
        Me.btnAfter = New FenlaRen.XPButton()
        Me.btnCancel = New FenlaRen.XPButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 56)
        Me.Label1.Text = "Paste Replace,Before,After option"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnBefore
        '
        Me.btnBefore.BackColor = System.Drawing.SystemColors.Window
        Me.btnBefore.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnBefore.Image = Nothing
        Me.btnBefore.Location = New System.Drawing.Point(12, 64)
        Me.btnBefore.Name = "btnBefore"
        Me.btnBefore.Size = New System.Drawing.Size(70, 32)
        Me.btnBefore.TabIndex = 0
        Me.btnBefore.Text = "Before"
        '
        'btnAfter
        '
        Me.btnAfter.BackColor = System.Drawing.SystemColors.Window
        Me.btnAfter.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnAfter.Image = Nothing
        Me.btnAfter.Location = New System.Drawing.Point(91, 64)
        Me.btnAfter.Name = "btnAfter"
        Me.btnAfter.Size = New System.Drawing.Size(70, 32)
        Me.btnAfter.TabIndex = 1
        Me.btnAfter.Text = "After"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Window
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(170, 64)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 32)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmPasteMsg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(250, 101)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.btnCancel, Me.btnAfter, Me.btnBefore})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPasteMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xvl Paste Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

End Namespace
