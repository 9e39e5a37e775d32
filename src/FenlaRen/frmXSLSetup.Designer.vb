Namespace RenmeVex
Partial Class frmXSLSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlSeparator2 As System.Windows.Forms.Panel
    Friend WithEvents pnlSeparator1 As System.Windows.Forms.Panel
    Friend WithEvents pnlSeparator3 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlSeparator4 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlSeparator5 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnHelp As XPButton
    Friend WithEvents btnTitleFont As XPButton
    Friend WithEvents btnTitleFClr As XPButton
    Friend WithEvents chbxMnemonicCodes As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As XPButton
    Public WithEvents btnCancel As XPButton
    Friend WithEvents pnlSeparator6 As System.Windows.Forms.Panel
    Friend WithEvents btnView As XPButton
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents txtbxTitleFont As System.Windows.Forms.TextBox
    Friend WithEvents txtbxTitleFClr As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtbxTitleStyle As System.Windows.Forms.TextBox
    Friend WithEvents txtbxTitleSize As System.Windows.Forms.TextBox
    Friend WithEvents btnTitleBClr As XPButton
    Friend WithEvents txtbxCellS As System.Windows.Forms.TextBox
    Friend WithEvents txtbxTitleBClr As System.Windows.Forms.TextBox
    Friend WithEvents pnlOddBClr As System.Windows.Forms.Panel
    Friend WithEvents btnOddBClr As XPButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtbxOddBClr As System.Windows.Forms.TextBox
    Friend WithEvents pnlOddFClr As System.Windows.Forms.Panel
    Friend WithEvents txtbxOddStyle As System.Windows.Forms.TextBox
    Friend WithEvents txtbxCellP As System.Windows.Forms.TextBox
    Friend WithEvents txtbxOddSize As System.Windows.Forms.TextBox
    Friend WithEvents btnOddFClr As XPButton
    Friend WithEvents txtbxOddFClr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOddFont As XPButton
    Friend WithEvents txtbxOddFont As System.Windows.Forms.TextBox
    Friend WithEvents pnlEvenBClr As System.Windows.Forms.Panel
    Friend WithEvents txtbxBorder As System.Windows.Forms.TextBox
    Friend WithEvents btnEvenBClr As XPButton
    Friend WithEvents txtbxEvenBClr As System.Windows.Forms.TextBox
    Friend WithEvents pnlEvenFClr As System.Windows.Forms.Panel
    Friend WithEvents txtbxBorderClrLgt As System.Windows.Forms.TextBox
    Friend WithEvents txtbxEvenStyle As System.Windows.Forms.TextBox
    Friend WithEvents txtbxEvenSize As System.Windows.Forms.TextBox
    Friend WithEvents btnEvenFClr As XPButton
    Friend WithEvents btnBorderClrLgt As XPButton
    Friend WithEvents txtbxEvenFClr As System.Windows.Forms.TextBox
    Friend WithEvents btnEvenFont As XPButton
    Friend WithEvents txtbxEvenFont As System.Windows.Forms.TextBox
    Friend WithEvents pnlBorderClrLgt As System.Windows.Forms.Panel
    Friend WithEvents pnlTitleBClr As System.Windows.Forms.Panel
    Friend WithEvents pnlTitleFClr As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtbxBorderClrDrk As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents pnlBorderClr As System.Windows.Forms.Panel
    Friend WithEvents btnBorderClrDrk As XPButton
    Friend WithEvents btnBorderClr As XPButton
    Friend WithEvents txtbxBorderClr As System.Windows.Forms.TextBox
    Friend WithEvents pnlBorderClrDrk As System.Windows.Forms.Panel
    Friend WithEvents pnlBgClr As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBgClr As XPButton
    Friend WithEvents txtbxBgClr As System.Windows.Forms.TextBox
End Class
End Namespace
