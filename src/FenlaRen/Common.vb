Namespace FenlaRen
''' <summary>
''' State that the tree editor and its find dialog share: the data-changed flag and the find and
''' replace settings.
''' </summary>
Public NotInheritable Class Common
    ''' <summary>True once the tree page has changed the data.</summary>
    Public Shared Modified As Boolean
    Public Shared CFG As New FindSettings
End Class

''' <summary>
''' The find dialog's strings and options. The history lists are the saved settings glbQckFnd
''' (find) and glbFndRplc (replace); each entry is the string, " ^" and Constants.sRn.
''' </summary>
Public Class FindSettings
    Public sFind As String = ""
    Public sReplace As String = ""
    Public bMatchCase As Boolean
    Public bUp As Boolean
    Public bRegIsF As Boolean
    Public bFindDlg As Boolean
    Public nTop As Integer
    Public nLeft As Integer
    Public nCurItem As SearchReplace

    Public Property sFindList() As String
        Get
            Return glbQckFnd
        End Get
        Set(ByVal Value As String)
            glbQckFnd = Value
        End Set
    End Property

    Public Property sReplaceList() As String
        Get
            Return glbFndRplc
        End Get
        Set(ByVal Value As String)
            glbFndRplc = Value
        End Set
    End Property
End Class

''' <summary>What the find dialog's confirmed button asks for: find, replace one, replace all.</summary>
Public Enum SearchReplace
    wfFind
    wfOne
    wfAll
End Enum

''' <summary>The find dialog's titles and the separator of its history lists.</summary>
Public NotInheritable Class Constants
    ''' <summary>Title of the find dialog in find mode; its Replace button opens the replace mode.</summary>
    Public Const mlTitleFind As String = "Find"
    Public Const mlTitleReplace As String = "Replace"
    ''' <summary>Ends a history entry: a line feed and two characters that the list reader skips.</summary>
    Public Const sRn As String = vbLf & "  "
    Public Const msFindEntryEnd As String = sRn
    Public Const msReplaceEntryEnd As String = sRn
End Class
End Namespace
