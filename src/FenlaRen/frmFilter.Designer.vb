Imports System.ComponentModel

Namespace FenlaRen
Partial Class frmFilter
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
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
  Friend WithEvents btnClose As FenlaRen.XPButton
  Friend WithEvents btnHelp As FenlaRen.XPButton
  Friend WithEvents btnFilter As FenlaRen.XPButton

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

End Class
End Namespace
