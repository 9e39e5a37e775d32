Namespace FenlaRen
''' <summary>
''' The licence check that Main runs before the main window opens. No licence key exists and none
''' is accepted: every copy runs as an unlicensed evaluation copy for EntrsLvst days from its
''' first run, whose date is kept in the user's settings (RenmeVex, Licence, FirstRun). After that
''' Tryst is True and the program ends.
''' </summary>
Public Class LicenseCheck
    Public Prdst As String
    Public Entrst As Double
    Public Sysnst As Integer
    Public Xmlst As String
    ''' <summary>Days of evaluation from the first run.</summary>
    Public EntrsLvst As Integer
    Public EntrstTime As Integer
    Public Ftypst As String
    Public Dtrmst As Integer
    Public Subst As Integer
    Public Subcryst As String
    Public Entrsst As String

    ''' <summary>True when the program must end now: the evaluation days are over.</summary>
    Public Tryst As Boolean
    ''' <summary>True for an unlicensed copy, which every copy is.</summary>
    Public Emmy As Boolean
    ''' <summary>True for a demo copy, False for an evaluation copy.</summary>
    Public Experst As Boolean

    ''' <summary>
    ''' Runs the check. The arguments are the file to open; none of them is a key.
    ''' </summary>
    Public Sub ProcessArguments(ByVal args() As String)
        Dim firstRun As String = GetSetting("RenmeVex", "Licence", "FirstRun", "")
        Dim days As Long
        If firstRun = "" Then
            firstRun = Format(Today, "yyyy-MM-dd")
            SaveSetting("RenmeVex", "Licence", "FirstRun", firstRun)
        End If
        Emmy = True
        Experst = False
        ' A date that cannot be read, or one after today, ends the evaluation as well.
        If IsDate(firstRun) Then
            days = DateDiff(DateInterval.Day, CDate(firstRun), Today)
            Tryst = days < 0 Or days >= EntrsLvst
        Else
            Tryst = True
        End If
        If Tryst Then Console.Error.WriteLine("The evaluation period of RenmeVex has ended.")
    End Sub
End Class
End Namespace
