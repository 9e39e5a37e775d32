Namespace FenlaRen
Public Class frmInstall

    Inherits System.Windows.Forms.Form
    Public curAppName As String
    Public frmNumber As String
    Public frmHeight As Integer
    Public CellV As String
    Public CellT As String
    Public CellN As String
    Public Demo As Boolean
    Public formFront As String

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then Button2.PerformClick()
    End Sub

    Public Function NumToBull(ByVal str As String) As String
        Dim i As Integer, s As String, ret As String
        str = Replace(str, ".", "")
        s = ""
        For i = 1 To Len(str)
            ret = Mid(str, i, 1)
            If ret = "0" Then s = s + "111" : GoTo 100
            If ret = "1" Then s = s + "010" : GoTo 100
            If ret = "2" Then s = s + "001" : GoTo 100
            If ret = "3" Then s = s + "011" : GoTo 100
            If ret = "4" Then s = s + "000" : GoTo 100
            If ret = "5" Then s = s + "110" : GoTo 100
            If ret = "6" Then s = s + "0l0" : GoTo 100
            If ret = "7" Then s = s + "101" : GoTo 100
            If ret = "8" Then s = s + "l00" : GoTo 100
            If ret = "9" Then s = s + "100" : GoTo 100
100:
        Next
        NumToBull = "0x" + s + msg.Encode
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class

''' <summary>The text NumToBull puts after the digits it codes.</summary>
Partial Public NotInheritable Class msg
    Public Const Encode As String = ""
End Class
End Namespace
