Namespace FenlaRen
Partial Class frmRelations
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents menuTreeAdd As System.Windows.Forms.MenuItem
    Friend WithEvents menuTreeItem As System.Windows.Forms.MenuItem
    Friend WithEvents menuTreeDesign As System.Windows.Forms.MenuItem
    Friend WithEvents menuTreeDelete As System.Windows.Forms.MenuItem
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

    Private WithEvents menuTree As System.Windows.Forms.ContextMenu
    Friend WithEvents btnOk As FenlaRen.XPButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnHelp As FenlaRen.XPButton
End Class
End Namespace
