Namespace FenlaRen
Public Class frmAd
    Public Scnds As Integer
    ' The program's web site (as Form1 names it) and the message when no browser starts.
    Private Const SiteURL As String = "http://www.drareren.example/"
    Private Const CannotOpenInetBrowser As String = "Cannot open the Internet browser."
#Region "CloseButtonClick"
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.Close()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        NavigateBrowser()
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        NavigateBrowser(Application.CurrentCulture.TwoLetterISOLanguageName)
    End Sub

    Private Sub DonateButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click, PictureBox1.Click, Button1.Click, Label3.Click, Label2.Click
        NavigateBrowser("")
    End Sub

    Private Sub NavigateBrowser(Optional ByVal inAddr As String = "")
        Try
            System.Diagnostics.Process.Start(SiteURL + inAddr)
        Catch ex As Exception
            MessageBox.Show(CannotOpenInetBrowser, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
