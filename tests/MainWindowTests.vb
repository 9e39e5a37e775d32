''' <summary>
''' The start and the main window. Each test begins behind the licence check: it starts Main, or
''' creates Form1 as Main does after the check. Dialogs are answered from Application.Idle.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly firstRun As String = GetSetting("RenmeVex", "Licence", "FirstRun", "")
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "RenmeVexTests")
    Private frm As FenlaRen.Form1

    ''' <summary>
    ''' The program's folder is the tests' own, where the build put the help viewer; the file
    ''' association was accepted on an earlier start, so no start asks for it.
    ''' </summary>
    Public Sub New()
        glbPath = AppDomain.CurrentDomain.BaseDirectory & "\"
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(".xml\OpenWithList\RenmeVex")
        IO.Directory.CreateDirectory(dir)
        glb1stXMLFile = ""
        glbFileChanged = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If frm IsNot Nothing Then
            glbFileChanged = False
            frm.Dispose()
        End If
        RemoveHandler Application.Idle, pending
        RestoreSetting("Licence", "FirstRun", firstRun)
        glb1stXMLFile = ""
    End Sub

    Private Shared Sub RestoreSetting(ByVal section As String, ByVal key As String, ByVal value As String)
        If value <> "" Then
            SaveSetting("RenmeVex", section, key, value)
        ElseIf GetSetting("RenmeVex", section, key, "") <> "" Then
            DeleteSetting("RenmeVex", section, key)
        End If
    End Sub

    ''' <summary>The main window as Main shows it after the licence check passed.</summary>
    Private Function Start() As FenlaRen.Form1
        glbPrjctNm = True
        glbDemo = False
        frm = New FenlaRen.Form1()
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private ReadOnly Property Editor() As XMLView
        Get
            Return DirectCast(frm.Panel1.Controls(0), XMLView)
        End Get
    End Property

    Private Function MakeFile(ByVal name As String, ByVal text As String) As String
        Dim path As String = IO.Path.Combine(dir, name)
        IO.File.WriteAllText(path, text)
        Return path
    End Function

    Private pending As EventHandler

    ''' <summary>
    ''' Runs answer once, on the next dialog that opens over the main window, or on the main
    ''' window itself once it shows.
    ''' </summary>
    Private Sub Answer(ByVal answer As Action(Of Form), Optional ByVal mainWindow As Boolean = False)
        Dim h As EventHandler = Nothing
        h = Sub(s, e)
                Dim found As Form = Nothing
                For Each f As Form In Application.OpenForms
                    If f.Visible AndAlso (TypeOf f Is FenlaRen.Form1) = mainWindow AndAlso (mainWindow OrElse f.Modal) Then found = f
                Next
                If found Is Nothing Then Exit Sub
                RemoveHandler Application.Idle, h
                answer(found)
            End Sub
        pending = h
        AddHandler Application.Idle, h
    End Sub

    Private Shared Sub Press(ByVal dlg As Control, ByVal text As String)
        For Each c As Control In dlg.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then
                DirectCast(c, Button).PerformClick()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Types a file name into a file dialog and presses its Open or Save button.</summary>
    Private Shared Function ChooseFile(ByVal path As String, ByVal button As String) As Action(Of Form)
        Return Sub(dlg)
                   For Each c As Control In dlg.Controls
                       If TypeOf c Is ComboBox AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = path
                   Next
                   Press(dlg, button)
               End Sub
    End Function

    <Fact>
    Public Sub LicenceCheckStartsAnEvaluationAndEndsMainPastItsDays()
        Dim shown As Boolean
        Dim lic As New LicenseCheck()
        RestoreSetting("Licence", "FirstRun", "")
        lic.EntrsLvst = 30
        lic.ProcessArguments(New String() {})
        Assert.True(lic.Emmy)
        Assert.False(lic.Experst)
        Assert.False(lic.Tryst)
        Assert.Equal(Format(Today, "yyyy-MM-dd"), GetSetting("RenmeVex", "Licence", "FirstRun", ""))

        SaveSetting("RenmeVex", "Licence", "FirstRun", Format(Today.AddDays(-30), "yyyy-MM-dd"))
        Answer(Sub(f)
                   shown = True
                   f.Close()
               End Sub, True)
        FenlaRen.Form1.Main(New String() {})
        Assert.False(shown)
    End Sub

    <Fact>
    Public Sub MainOpensTheFileNamedOnTheCommandLine()
        Dim path As String = MakeFile("books.xml", "<?xml version=""1.0""?><books><book><title>A</title></book></books>")
        Dim title As String = "", text As String = ""
        Answer(Sub(f)
                   title = f.Text
                   text = DirectCast(DirectCast(f, FenlaRen.Form1).Panel1.Controls(0), XMLView).rchTextBox.Text
                   f.Close()
               End Sub, True)
        FenlaRen.Form1.Main(New String() {path})
        Assert.Equal("books.xml - RenmeVex - Evaluation version", title)
        Assert.Contains("<title>A</title>", text)
        Assert.Equal(Application.ExecutablePath, Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\DrareRen\RenmeVex").GetValue("rootDir"))
        ' The program's path is quoted in the association's command, as it may hold spaces.
        Assert.Equal("""" & Application.ExecutablePath & """ ""%1""", Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("xmlfile\shell\Open\command").GetValue(""))
    End Sub

    <Fact>
    Public Sub NewXmlAndXsdComeFromTheTemplateSettings()
        Start()
        frm.MenuItem20.PerformClick()
        Assert.StartsWith("New.xml - RenmeVex", frm.Text)
        Assert.Contains("<" & glbXMLFrstTbl & ">", Editor.rchTextBox.Text)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Editor.btnNewXSD, New Object() {EventArgs.Empty})
        Assert.StartsWith("New.xsd - RenmeVex", frm.Text)
        Assert.Contains("<" & glbNmspcStr & ":schema", Editor.rchTextBox.Text)
    End Sub

    <Fact>
    Public Sub OpenAsksAboutUnsavedChangesThenCloseStartsANewDocument()
        Dim path As String = MakeFile("open.xml", "<?xml version=""1.0""?><root><a>1</a></root>")
        Start()
        Editor.rchTextBox.AppendText(" ")
        Answer(Sub(box)
                   Press(box, "No")
                   Answer(ChooseFile(path, "Open"))
               End Sub)
        frm.MenuItem2.PerformClick()
        Assert.Equal("open.xml - RenmeVex - Evaluation version", frm.Text)
        Assert.Contains("<a>1</a>", Editor.rchTextBox.Text)

        frm.MenuItem5.PerformClick()
        Assert.StartsWith("New.", frm.Text)
        Assert.Equal(path, GetSetting("RenmeVex", "RcntFiles", "1", ""))
    End Sub

    <Fact>
    Public Sub SaveAndSaveAsWriteTheEdit()
        Dim path As String = MakeFile("save.xml", "<?xml version=""1.0""?><root><a>1</a></root>")
        Dim other As String = IO.Path.Combine(dir, "saved as.xml")
        glb1stXMLFile = path
        Start()
        Editor.rchTextBox.Text = Editor.rchTextBox.Text.Replace("<a>1</a>", "<a>2</a>")
        frm.MenuItem3.PerformClick()
        Assert.Contains("<a>2</a>", IO.File.ReadAllText(path))

        IO.File.Delete(other)
        frm.dlgSave.InitialDirectory = dir
        Editor.rchTextBox.Text = Editor.rchTextBox.Text.Replace("<a>2</a>", "<a>3</a>")
        Answer(ChooseFile(other, "Save"))
        frm.MenuItem7.PerformClick()
        Assert.Contains("<a>3</a>", IO.File.ReadAllText(other))
        Assert.Equal("saved as.xml - RenmeVex - Evaluation version", frm.Text)
        frm.MenuItem5.PerformClick()
        Assert.Equal(other, GetSetting("RenmeVex", "RcntFiles", "1", ""))
    End Sub

    <Fact>
    Public Sub XmlConverterNotInstalledGivesItsMessage()
        Dim title As String = ""
        Start()
        Answer(Sub(box)
                   title = box.Text
                   Press(box, "Cancel")
               End Sub)
        frm.MenuItem25.PerformClick()
        Assert.Equal("XML Converter interface error", title)
    End Sub

    <Fact>
    Public Sub RecentFileReopensAndAMissingOneIsReported()
        Dim path As String = MakeFile("recent.xml", "<?xml version=""1.0""?><root><r>1</r></root>")
        Dim message As String = ""
        If GetAllSettings("RenmeVex", "RcntFiles") IsNot Nothing Then DeleteSetting("RenmeVex", "RcntFiles")
        SaveSetting("RenmeVex", "RcntFiles", "1", path)
        Start()
        frm.MnItRcntFls1.PerformClick()
        Assert.Equal("recent.xml - RenmeVex - Evaluation version", frm.Text)
        Assert.Contains("<r>1</r>", Editor.rchTextBox.Text)

        IO.File.Delete(path)
        Answer(Sub(box)
                   message = box.Text
                   Press(box, "OK")
               End Sub)
        frm.MnItRcntFls1.PerformClick()
        Assert.Equal("File not found", message)
        ' As the message says, the file leaves the list and the menu.
        Assert.Equal("", GetSetting("RenmeVex", "RcntFiles", "1", ""))
        Assert.False(frm.MnItRcntFls1.Visible)
    End Sub

    <Fact>
    Public Sub PrintPreviewOfATwoPageTextEnds()
        Dim pages As Integer
        Dim args As PrintPageEventArgs
        Dim raise As Reflection.MethodInfo = GetType(PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Start()
        Editor.rchTextBox.Text = String.Join(vbLf, Enumerable.Repeat("A line of the text to print", 80))
        Using page As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(page)
            GetType(PrintDocument).GetMethod("OnBeginPrint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.PrintDocument1, New Object() {New PrintEventArgs()})
            Do
                pages += 1
                args = New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), New PageSettings())
                raise.Invoke(frm.PrintDocument1, New Object() {args})
            Loop While args.HasMorePages And pages < 10
        End Using
        Assert.Equal(2, pages)
    End Sub

    <Fact>
    Public Sub PageSetupLandscapeReachesThePrintPreview()
        Dim preview As New PreviewPrintController()
        Start()
        ' Fifty lines fill less than a portrait page and more than a landscape one.
        Editor.rchTextBox.Text = String.Join(vbLf, Enumerable.Repeat("A line of the text to print", 50))
        Answer(Sub(dlg)
                   dlg.Controls.Find("radio_landscape", True).Cast(Of RadioButton).Single.Checked = True
                   Press(dlg, "OK")
               End Sub)
        frm.MenuItem19.PerformClick()
        frm.PrintDocument1.PrintController = preview
        frm.PrintDocument1.Print()
        Assert.Equal(2, preview.GetPreviewPageInfo.Length)
    End Sub

    <Fact>
    Public Sub PrintAndPrintPreviewEachWorkAfterTheOther()
        Start()
        Editor.rchTextBox.Text = String.Join(vbLf, Enumerable.Repeat("A line of the text to print", 50))
        Dim previewed, printed As Integer
        AddHandler frm.PrintDocument1.PrintPage, Sub(s, e)
                                                     If frm.PrintDocument1.PrintController.IsPreview Then previewed += 1 Else printed += 1
                                                 End Sub
        For Each printing As Boolean In {False, True, False, True}
            previewed = 0 : printed = 0
            If printing Then
                Answer(Sub(dlg) Press(dlg, "OK"))
                frm.MenuItem10.PerformClick()
            Else
                Answer(Sub(dlg)
                           DirectCast(dlg, PrintPreviewDialog).PrintPreviewControl.Refresh()
                           dlg.Close()
                       End Sub)
                frm.MenuItem22.PerformClick()
            End If
            Assert.Equal(If(printing, {0, 1}, {1, 0}), {previewed, printed})
        Next
    End Sub

    <Fact>
    Public Sub PreferencesAreSavedAndReadBackOnTheNextStart()
        Dim saved As String = GetSetting("RenmeVex", "XMLDeclaration", "XMLFirstTable", "")
        Dim back As String = GetSetting("RenmeVex", "Options", "DataGridBackColor", "")
        Try
            Start()
            Answer(Sub(dlg)
                                  Dim pref As FenlaRen.frmPreferences = DirectCast(dlg, FenlaRen.frmPreferences)
                       pref.txbxFirstTable.Text = "Rows"
                       pref.btnBackColor.BackColor = Color.Red
                       pref.btnOk.PerformClick()
                   End Sub)
            frm.MenuItem26.PerformClick()
            Assert.Equal(Color.Red.ToArgb(), Editor.DGXML.BackColor.ToArgb())
            frm.Close()
            glbXMLFrstTbl = "New"
            Start()
            Assert.Equal("Rows", glbXMLFrstTbl)
        Finally
            RestoreSetting("XMLDeclaration", "XMLFirstTable", saved)
            RestoreSetting("Options", "DataGridBackColor", back)
        End Try
    End Sub

    ''' <summary>True once a help viewer runs whose command line holds request.</summary>
    Private Shared Function ViewerShows(ByVal request As String) As Boolean
        For tries As Integer = 1 To 50
            For Each p As Process In Process.GetProcessesByName("hh")
                If IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(request) Then Return True
            Next
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact>
    Public Sub HelpStartsTheViewerWithTheTopic()
        Start()
        Try
            frm.MenuItem16.PerformClick()
            Assert.True(ViewerShows("RenmeVex.chm"))
            Editor.MenuItemHlpXSLT.PerformClick()
            Assert.True(ViewerShows("RenmeVex.chm::XSLT.htm"))
            Assert.Single(Process.GetProcessesByName("hh"))
        Finally
            Call New FenlaRen.HelpSystem().Close()
        End Try
    End Sub

    <Fact>
    Public Sub AboutOpensAndEnterOnItsButtonClosesIt()
        Start()
        frm.MenuItem18.PerformClick()
        Dim about As FenlaRen.frmAbout = Application.OpenForms.OfType(Of FenlaRen.frmAbout)().Single()
        about.Button1.Focus()
        For Each handler As String In {"OnKeyDown", "OnKeyUp"}
            GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(about.Button1, New Object() {New KeyEventArgs(Keys.Enter)})
        Next
        Dim closed As Boolean = about.IsDisposed
        If Not closed Then about.Close()
        Assert.True(closed)
    End Sub
End Class
