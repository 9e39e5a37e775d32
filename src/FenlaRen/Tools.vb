Imports System.Xml.Schema
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Diagnostics.Process

Namespace FenlaRen
#Region "XSD related classes"
Public Class XmlSchemaObjectAsString
    Public Start As Integer
    Public Length As Integer
    Public FirstStringLength As Integer
    Public TagName As String
    Public TagType As Integer
    Private ValidationErrorHappens As Boolean
    Dim XSDTextBox As RichTextBox
    Sub ValidationCO(ByVal sender As Object, ByVal args As ValidationEventArgs)
    End Sub
    ''' <summary>
    ''' Highlight given xsd object
    ''' </summary>
    ''' <param name="FirstOnly">Set true to highlite first string only. false - whole string with nested definitions</param>
    ''' <remarks></remarks>
    Sub Highlight(Optional ByVal FirstOnly As Boolean = True)
        Try
            XSDTextBox.SelectionStart = Start
            XSDTextBox.SelectionLength = CType(IIf(FirstOnly = True, FirstStringLength, Length), Integer)
            XSDTextBox.Focus()
        Catch ex As Exception

        End Try
    End Sub
    Public Function Delete() As String
        Try
            ' Mid$ counts from 1, so Start must be at least 1. With Start 5 and Length 3,
            ' characters 5 to 7 are returned and removed.
            If Length > 0 And Start > 0 Then
                Delete = Mid$(XSDTextBox.Text, Start, Length)
                XSDTextBox.SelectionStart = Start
                XSDTextBox.SelectionLength = Length
                ' The text is rebuilt from the part before Start and the part after the removed
                ' span. With Start 5 and Length 3, that is characters 1 to 4 joined to characters
                ' from 8 on.
                XSDTextBox.Text = Mid$(XSDTextBox.Text, 1, Start - 1) & Mid$(XSDTextBox.Text, Start + Length)
                XSDTextBox.Refresh()
            Else
                Delete = ""
            End If
        Catch ex As Exception
            Delete = ""
        End Try
    End Function
    Public Function Copy() As String
        If Length > 0 Then
            Copy = Mid$(XSDTextBox.Text, Start, Length)
        Else
            Copy = ""
        End If
    End Function

End Class
#End Region
#Region "Help System Related Classes"
'http://support.microsoft.com/kb/308424
Public Class HelpSystem
    Public Sub Activate(Optional ByVal htm As String = "")
        Try
            ' Any open help viewer is closed first, so only one help window stays open.
            Close()
            ' An empty htm adds no "::" topic part, so the help file opens at its default page.
            ' The quotes keep a path with spaces or backslashes one argument.
            Start(golbl.helpce, """" + AppPaths.xmlf + golbl.hp2 + IIf(htm = "", "", "::" + htm + golbl.HT2) + """")
        Catch ex As Exception

        End Try
    End Sub
    'Kill chm window
    Public Sub Close()
        Dim p As System.Diagnostics.Process
        Dim ChmWindow As System.Diagnostics.Process()
        Try
            ChmWindow = GetProcessesByName("hh")
            For Each p In ChmWindow
                p.CloseMainWindow()
                ' This checks right after the close request, without waiting. Any viewer still
                ' running at that moment is killed.
                If p.HasExited Then
                    p.Close()
                Else
                    p.Kill()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
#End Region
End Namespace
