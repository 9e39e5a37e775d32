Imports System.Windows.Forms
Imports FenlaRen

Namespace FenlaRen
Partial Class frmTableDesign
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

    Friend WithEvents btnCancel As FenlaRen.XPButton
    Friend WithEvents btnAssignXSD As FenlaRen.XPButton
    Friend WithEvents btnUpdate As FenlaRen.XPButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnHelp As FenlaRen.XPButton
    Friend WithEvents btnOk As FenlaRen.XPButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOk = New FenlaRen.XPButton()
        Me.btnUpdate = New FenlaRen.XPButton()
        Me.btnAssignXSD = New FenlaRen.XPButton()
        Me.btnCancel = New FenlaRen.XPButton()
        Me.btnHelp = New FenlaRen.XPButton()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(480, 24)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGrid1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Name = "Panel2"
        '
        'DataGrid1
        '
        Me.DataGrid1.CaptionText = "Columns: name, type (String, Int32, Decimal, DateTime, Boolean ...) and mapping (Element, Attribute, Hidden)"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnOk, Me.btnUpdate, Me.btnAssignXSD, Me.btnCancel, Me.btnHelp})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 44)
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(10, 8)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(84, 28)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(104, 8)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(84, 28)
        Me.btnUpdate.TabIndex = 2
        Me.btnUpdate.Text = "Update"
        '
        'btnAssignXSD
        '
        Me.btnAssignXSD.Location = New System.Drawing.Point(198, 8)
        Me.btnAssignXSD.Name = "btnAssignXSD"
        Me.btnAssignXSD.Size = New System.Drawing.Size(84, 28)
        Me.btnAssignXSD.TabIndex = 3
        Me.btnAssignXSD.Text = "Assign XSD"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(292, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 28)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(386, 8)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(84, 28)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'frmTableDesign
        '
        Me.ClientSize = New System.Drawing.Size(480, 320)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel2, Me.Label1, Me.Panel1})
        Me.MinimizeBox = False
        Me.Name = "frmTableDesign"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Table design"
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
