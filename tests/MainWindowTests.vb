''' <summary>
''' The start and the main window. Each test begins behind the licence check: it creates Form1 as
''' Main does after a passed check.
''' </summary>
Public Class MainWindowTests

    ''' <summary>The program's folder is the tests' own, where the build put the help viewer.</summary>
    Public Sub New()
        glbPath = AppDomain.CurrentDomain.BaseDirectory & "\"
    End Sub

    Private Shared Sub RestoreSetting(ByVal section As String, ByVal key As String, ByVal value As String)
        If value = "" Then
            Try
                DeleteSetting("RenmeVex", section, key)
            Catch ex As Exception
            End Try
        Else
            SaveSetting("RenmeVex", section, key, value)
        End If
    End Sub

    <Fact>
    Public Sub LicenceCheckStartsAnEvaluationAndEndsMainPastItsDays()
        Dim saved As String = GetSetting("RenmeVex", "Licence", "FirstRun", "")
        Dim shown As Boolean
        Dim closer As EventHandler = Sub(s, e)
                                          For Each f As Form In Application.OpenForms
                                              shown = True
                                              f.Close()
                                          Next
                                      End Sub
        Try
            RestoreSetting("Licence", "FirstRun", "")
            Dim lic As New LicenseCheck()
            lic.EntrsLvst = 30
            lic.ProcessArguments(New String() {})
            Assert.True(lic.Emmy)
            Assert.False(lic.Experst)
            Assert.False(lic.Tryst)
            Assert.Equal(Format(Today, "yyyy-MM-dd"), GetSetting("RenmeVex", "Licence", "FirstRun", ""))

            SaveSetting("RenmeVex", "Licence", "FirstRun", Format(Today.AddDays(-30), "yyyy-MM-dd"))
            lic.ProcessArguments(New String() {})
            Assert.True(lic.Tryst)
        Finally
            RemoveHandler Application.Idle, closer
            RestoreSetting("Licence", "FirstRun", saved)
        End Try
    End Sub

    ''' <summary>The command line of the running help viewer, or "" when none runs.</summary>
    Private Shared Function ViewerRequest() As String
        For tries As Integer = 1 To 50
            For Each p As Process In Process.GetProcessesByName("hh")
                Return IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Replace(ChrW(0), " ")
            Next
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub HelpStartsTheViewerWithTheTopic()
        Dim help As New FenlaRen.HelpSystem()
        help.Activate("XSLdesignerinterface")
        Try
            Assert.Contains("RenmeVex.chm::XSLdesignerinterface.htm", ViewerRequest())
        Finally
            help.Close()
        End Try
        Assert.Empty(Process.GetProcessesByName("hh"))
    End Sub
End Class
