Namespace FenlaRen
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProperties
    Inherits System.Windows.Forms.Form

    'Windows Form Designer generated code 

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbTypes = New System.Windows.Forms.ComboBox
        Me.PrprtGrid = New FenlaRen.PropertyView
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 20)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 21)
        Me.Label2.Text = "Type"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbTypes
        '
        Me.cbTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypes.Location = New System.Drawing.Point(40, 20)
        Me.cbTypes.Name = "cbTypes"
        Me.cbTypes.Size = New System.Drawing.Size(240, 21)
        '
        'PrprtGrid
        '
        Me.PrprtGrid.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PrprtGrid.Location = New System.Drawing.Point(0, 44)
        Me.PrprtGrid.Name = "PrprtGrid"
        Me.PrprtGrid.Size = New System.Drawing.Size(280, 300)
        '
        'frmProperties
        '
        Me.ClientSize = New System.Drawing.Size(280, 344)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PrprtGrid, Me.cbTypes, Me.Label2, Me.Label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmProperties"
        Me.ShowInTaskbar = False
        Me.Text = "Properties"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbTypes As System.Windows.Forms.ComboBox
    Public WithEvents PrprtGrid As FenlaRen.PropertyView
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
