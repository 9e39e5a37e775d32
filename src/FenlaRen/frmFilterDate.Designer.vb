Namespace FenlaRen
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilterDate
    Inherits System.Windows.Forms.Form

    'Form captura dispose para limpar a lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox2 As FenlaRen.DateTimeTextBox
    Friend WithEvents btnFilter As FenlaRen.XPButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClear As FenlaRen.XPButton
    Friend WithEvents btnClose As FenlaRen.XPButton
    Friend WithEvents TextBox1 As FenlaRen.DateTimeTextBox

End Class
End Namespace
