Namespace FenlaRen
Partial Class NumericBox
    Inherits System.Windows.Forms.UserControl

    Public WithEvents box As NumericTextBox

    Public Sub New()
        MyBase.New()
        myInitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub myInitializeComponent()
        box = New NumericTextBox
        box.BorderStyle = BorderStyle.None
        Controls.AddRange(New Control() {box})
        SuspendLayout()
        ' 
        ' box
        ' 
        box.Dock = System.Windows.Forms.DockStyle.Fill
        box.Visible = True
        ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
