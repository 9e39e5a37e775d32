''' <summary>
''' Stand-in for the help viewer (hh.exe) that HelpSystem starts with "file::topic": it shows the
''' help file and the topic it was asked for, and says so when the file is not there.
''' </summary>
Module HelpViewer
    Sub Main(ByVal args() As String)
        Dim request() As String = Split(Join(args, " "), "::", 2)
        Dim frm As New Form
        Dim txt As New TextBox
        txt.Multiline = True
        txt.ReadOnly = True
        txt.Dock = DockStyle.Fill
        txt.Text = "Help file: " & request(0) & vbCrLf & "Topic: " & IIf(request.Length > 1, request(request.Length - 1), "(start page)") & _
                   IIf(IO.File.Exists(request(0)), "", vbCrLf & "The help file is not installed.")
        frm.Text = "Help"
        frm.Controls.Add(txt)
        Application.Run(frm)
    End Sub
End Module
