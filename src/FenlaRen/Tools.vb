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
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Finds the text of a schema object read from box's text. Start is the 1-based position of
    ''' its "&lt;" (the same number is the 0-based index of its name), Length runs to the end of
    ''' its closing tag, FirstStringLength from the name to the "&gt;" of its opening tag. An object
    ''' that cannot be found keeps Length 0.
    ''' </summary>
    Public Sub New(ByVal o As XmlSchemaObject, ByVal box As RichTextBox)
        XSDTextBox = box
        Dim s As String = box.Text
        Dim i, p, q As Integer
        For i = 2 To o.LineNumber
            p = InStr(p + 1, s, vbLf)
            If p = 0 Then Exit Sub
        Next
        ' LinePosition points at the name, one past the "<".
        Start = p + o.LinePosition - 1
        If Start < 1 OrElse Mid(s, Start, 1) <> "<" Then Exit Sub
        q = InStr(Start, s, ">")
        If q = 0 Then Exit Sub
        TagName = Split(Trim(Replace(Replace(Mid(s, Start + 1, q - Start - 1), vbLf, " "), vbTab, " ")) & " ", " ")(0)
        If TagName.EndsWith("/") Then TagName = TagName.TrimEnd("/"c)
        FirstStringLength = q - Start
        If Mid(s, q - 1, 1) = "/" Then
            Length = q - Start + 1
            Exit Sub
        End If
        ' Nested elements of the same name are counted, so the matching closing tag is found.
        Dim depth As Integer = 1
        Dim nOpen, nClose As Integer
        Do While depth > 0
            nClose = InStr(q + 1, s, "</" & TagName & ">")
            If nClose = 0 Then Exit Sub
            nOpen = InStr(q + 1, s, "<" & TagName)
            If nOpen > 0 And nOpen < nClose AndAlso InStr(" >/" & vbCr & vbLf & vbTab, Mid(s, nOpen + Len(TagName) + 1, 1)) > 0 Then
                q = InStr(nOpen, s, ">")
                If Mid(s, q - 1, 1) <> "/" Then depth += 1
            Else
                q = nClose + Len(TagName) + 2
                depth -= 1
            End If
        Loop
        Length = q - Start + 1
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
            Start(HelpSettings.ViewerPath, """" + AppPaths.HelpFolder + HelpSettings.HelpFile + IIf(htm = "", "", "::" + htm + HelpSettings.TopicExtension) + """")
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
                    p.Close()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
#End Region
End Namespace
