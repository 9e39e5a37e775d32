Namespace FenlaRen
    Partial Class DBTreeView
        Inherits System.Windows.Forms.UserControl

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.Container

        Friend WithEvents Seprtr3 As System.Windows.Forms.ProgressBar
        Friend WithEvents Seprtr2 As System.Windows.Forms.ProgressBar
        Friend WithEvents Seprtr1 As System.Windows.Forms.ProgressBar
        Friend WithEvents lblRows As System.Windows.Forms.Label
        Friend WithEvents lblRow As System.Windows.Forms.Label
        Friend WithEvents lblField As System.Windows.Forms.Label
        Friend WithEvents lblTable As System.Windows.Forms.Label
        Friend WithEvents BottomPanel As System.Windows.Forms.Panel
        Friend WithEvents TopPanel As System.Windows.Forms.Panel
        Public WithEvents DBtrVw As System.Windows.Forms.TreeView
        Friend WithEvents TextBoxLabel As System.Windows.Forms.Label
        Friend WithEvents TreeTextBox As System.Windows.Forms.RichTextBox
        Friend WithEvents MenuItemEdit As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditEdit As System.Windows.Forms.MenuItem
        Private WithEvents menuEdit As System.Windows.Forms.ContextMenu
        Friend WithEvents MenuEdit_1 As System.Windows.Forms.MenuItem
        Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
        Friend WithEvents MenuEditFont As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEdit_3 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditReplace As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditInsert As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEdit_2 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditFindNext As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditFind As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditInsert1 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditDelete As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditPaste As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditCopy As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditInsert2 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditCut As System.Windows.Forms.MenuItem
        Friend WithEvents MenuEditInsert3 As System.Windows.Forms.MenuItem
        Friend WithEvents HideXMLTree As System.Windows.Forms.Label

        'Component overrides dispose to clean up the component list.
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class
End Namespace
