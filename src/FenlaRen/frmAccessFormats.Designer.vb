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

    Friend WithEvents r2003 As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As FenlaRen.XPButton
    Friend WithEvents r2000 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As FenlaRen.XPButton
    Friend WithEvents r97 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents r95 As System.Windows.Forms.RadioButton
End Class
End Namespace
