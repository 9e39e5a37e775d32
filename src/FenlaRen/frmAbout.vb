Namespace FenlaRen
Public Class frmAbout
    ''' <summary>When set, the window's title; the restriction box of the demo version sets it.</summary>
    Public Title As String
    ''' <summary>A message shown under the program's name.</summary>
    Public txtMsg As String
    ''' <summary>When above 0, the pitch in hertz of a beep as the box opens.</summary>
    Public Sound As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = "Version " & GlobFunctions.MajorVersion & "." & GlobFunctions.VBMinorVersion
        If Title <> "" Then Text = Title
        Label4.Text = txtMsg
        If Sound > 0 Then Console.Beep(Sound, 200)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Panel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Click
        Me.Close()
    End Sub
End Class
End Namespace
