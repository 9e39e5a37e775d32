Namespace FenlaRen
Partial Class frmFilterNumeric
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnClear As FenlaRen.XPButton
    Friend WithEvents TextBox2 As FenlaRen.NumericTextBox
    Friend WithEvents TextBox1 As FenlaRen.NumericTextBox
    Friend WithEvents btnClose As FenlaRen.XPButton
    Friend WithEvents btnFilter As FenlaRen.XPButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
End Namespace
