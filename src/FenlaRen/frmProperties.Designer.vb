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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbTypes As System.Windows.Forms.ComboBox
    Public WithEvents PrprtGrid As FenlaRen.PropertyView
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
