Namespace FenlaRen
''' <summary>
''' Help settings: the viewer program that HelpSystem starts (its process is named "hh"), the
''' help file, and the suffix that a topic name gets.
''' </summary>
Public NotInheritable Class HelpSettings
    Public Shared ReadOnly Property ViewerPath() As String
        Get
            Return glbPath & "hh.exe"
        End Get
    End Property
    Public Const HelpFile As String = "RenmeVex.chm"
    Public Const TopicExtension As String = ".htm"
End Class

''' <summary>The folder of the help file, with a trailing "\".</summary>
Public NotInheritable Class AppPaths
    Public Shared ReadOnly Property HelpFolder() As String
        Get
            Return glbPath
        End Get
    End Property
End Class
End Namespace

Namespace RenmeVex
''' <summary>The help system under the name that the XSL setup calls.</summary>
Public Class HelpSystem
    Inherits FenlaRen.HelpSystem
End Class
End Namespace
