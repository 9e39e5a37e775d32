Option Strict On
Option Explicit On 
Namespace FenlaRen
Partial Public Class frmUTFConvert
    Inherits System.Windows.Forms.Form
    Public Result As Boolean
    Public newEncoding As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler btnOk.Click, AddressOf btnOk_Click
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        newEncoding = ComboBox1.Text
        Result = newEncoding <> ""
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim fHelp As New HelpSystem
        fHelp.Activate("\General\Saving_Accents.htm")
    End Sub
End Class
End Namespace
