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

End Class
End Namespace
