Imports System.Xml
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports Scripting
Imports System.IO
Imports System.Text
Imports System.util
Imports System.Xml.Schema
Imports System.Xml.XPath
Imports System.Xml.Xsl

Namespace RenmeVex
Partial Public Class XMLView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills the views for one file. XML gets every page, the data grid and a derived schema. XSD
    ''' gets the browser, text and schema tree, with the comments inside its schema turned into annotations. Any other
    ''' file gets the text page only. Errors go to BottomPanelActivate and are not rethrown.
    ''' </summary>
    Public Sub PopulateTabs(ByVal filename As String, Optional ByVal Except As Integer = 0, Optional ByVal FileExtn As String = "")
        Except = 0
        Dim myfile As StreamReader = Nothing
        Try
            OpenProgressDeactivate()
            OpenProgressActivate()
            OpenProgress.Width = BottomPanel.Width
            OpenProgress.Value = 10
            ' Loading runs on the UI thread, so Refresh repaints the progress bar between steps.
            Me.Refresh()
            
            ' A non-empty FileExtn means filename carries document text, not a path. The text is
            ' written to TempFile.<FileExtn> in the temp folder, and filename then names that
            ' file, so its extension picks the branch below.
            If FileExtn <> "" Then
                Dim tempFile As String = Glob.TempFolder & "TempFile." & FileExtn
                Try
                    ' FileOpen in Binary mode does not truncate an existing file, so the old temp
                    ' file is deleted first. Otherwise a shorter new text would leave the tail of
                    ' the previous one behind. A failed delete is ignored.
                    Kill(tempFile)
                Catch ex As Exception
                End Try
                Try
                    Dim filenumber As Integer
                    filenumber = FreeFile()
                    FileSystem.FileOpen(filenumber, tempFile, OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)
                    FilePut(filenumber, filename, -1)
                    FileClose(filenumber)
                    filename = tempFile
                Catch ex As Exception
                    BottomPanelActivate(ex.Message, 0, 0)
                End Try
            End If
            DocFile = filename
            Modified = False : GridEdited = False : XMLMode = False : XMLTrVw.Modified = False
            OpenProgress.Value = 20
            Me.Refresh()
            XMLTrVw.Visible = False

            If Except = 0 Then
                DGXML.Visible = False
                Panel1.Visible = False
                If Glob.StartTab < TabXML.TabPages.Count Then TabXML.SelectedTab = TabXML.TabPages.Item(Glob.StartTab)
                XMLTrVw.DBtrVw.Nodes.Clear()
                XMLTrVw.TopStrings = New String(0) {}
                XMLTrVw.TopStringsEdit = New String(0, 3) {}
                rchTextBox.Font = New Font(Glob.TextFontName, CInt(Glob.TextFontSize), XMLTrVw.FontValue(Glob.TextFontStyle))
                XMLTrVw.DBtrVw.Font = New Font(Glob.TreeFontName, CInt(Glob.TreeFontSize), XMLTrVw.FontValue(Glob.TreeFontStyle))
            End If

            lblLineNumber.Text = "Ln 1"
            lblColNumber.Text = "Col 0"
            lblAscii.Text = "ASCII"
            lblRowsCount.Text = "Rows 0"

            OpenProgress.Value = 30
            btnOpenTo.Visible = False
            btnAssignTo.Visible = False
            btnAssignFrom.Visible = False
            btnUtf.Visible = False
            Me.Refresh()


            ' A trimmed, case-insensitive test of the last four characters: "Data.xml " takes the
            ' XML branch, and anything not .XML or .XSD gets only the text page.
            If Strings.Right(UCase(Trim(filename)), 4) = ".XML" Then

                '---------------  BEGIN OF XML ------------------------------------------
                Try
                    Form1.ToolStripMenuItemExport.Enabled = Not Glob.HideGridPage
                    Form1.ToolStripMenuItemExport.ToolTipText = IIf(Form1.ToolStripMenuItemExport.Enabled, _
                        "To convert XML to another data format", _
                    "To Enable Go To: Tools -> Options and uncheck 'Hide Grid Page'")
                Catch ex As Exception
                End Try
                btnAssignTo.Visible = True
                btnOpenTo.Visible = True
                btnOpenTo.Image = AppImages.StringImage(AppImages.gifOpenTo)
                BtnTips.SetToolTip(btnOpenTo, "Open XSD in separate window")
                btnAssignFrom.Visible = True
                btnUtf.Visible = True

                FileKind = 0

                Try
                    ' The Else branch of this single-line If holds a nested If, so a hidden page
                    ' is removed and a shown page is added only when absent. Add appends, so a
                    ' page shown again lands after the pages already present.
                    If Glob.HideBrowserPage Then TabXML.Controls.Remove(Tab1) Else If Not TabXML.Controls.Contains(Tab1) Then TabXML.Controls.Add(Tab1)
                Catch ex As Exception
                End Try

                Try
                    If Glob.HideTextPage Then TabXML.Controls.Remove(Tab2) Else If Not TabXML.Controls.Contains(Tab2) Then TabXML.Controls.Add(Tab2)
                Catch ex As Exception
                End Try

                Try
                    If Glob.HideTreePage Then TabXML.Controls.Remove(Tab3) Else If Not TabXML.Controls.Contains(Tab3) Then TabXML.Controls.Add(Tab3)
                Catch ex As Exception
                End Try

                Try
                    If Glob.HideGridPage Then TabXML.Controls.Remove(Tab4) Else If Not TabXML.Controls.Contains(Tab4) Then TabXML.Controls.Add(Tab4)
                Catch ex As Exception
                End Try

                Try
                    If Not Glob.HideBrowserPage Then
                        Try
                            ' The page is looked up by Name, so Tab1's Name must stay "Tab1".
                            TabXML.Controls.Item("Tab1").Enabled = True
                            TabXML.Controls.Item("Tab1").Visible = True
                            IEXMLBrowser.Navigate(filename)
                        Catch ex As Exception
                            BottomPanelActivate(ex.Message, 0, 0)
                        End Try
                    End If
                    btnValidate.Enabled = True
                    CanValidate = True
                    Panel1.Visible = True
                    ' Adding XMLTrVw to Panel1 moves it from any previous parent, since a control
                    ' has only one parent.
                    Panel1.Controls.Add(XMLTrVw)
                    XMLTrVw.cSize = Panel1.Size
                    If Not Glob.HideSchemaTree Then tvSchema.Visible = True
                Catch ex As Exception
                    BottomPanelActivate(ex.Message, 0, 0)
                End Try
                OpenProgress.Value = 40
                Me.Refresh()

                Dim prologNodes(0) As Object
                Dim xmlReader As System.Xml.XmlTextReader = Nothing
                Try

                    Dim xmlDoc As New System.Xml.XmlDocument
                    ' With no resolver, the document's external DTDs and entities are not fetched;
                    ' the reader below gets the same setting.
                    xmlDoc.XmlResolver = Nothing
                    xmlDoc.Load(filename)

                    If xmlDoc.FirstChild.NodeType = XmlNodeType.XmlDeclaration Then
                        Dim xnode As XmlDeclaration = DirectCast(xmlDoc.FirstChild, XmlDeclaration)
                        Glob.Encod = xnode.Encoding().ToString
                        ' XmlDeclaration gives an empty string for an omitted encoding or
                        ' standalone attribute, and these defaults fill them in. Without a
                        ' declaration, Glob.Encod and Glob.Standalone take the same defaults,
                        ' and isUTF16 below is derived from them.
                        If Glob.Encod = String.Empty Then Glob.Encod = "UTF-8"
                        Glob.Standalone = xnode.Standalone().ToString
                        If Glob.Standalone = String.Empty Then Glob.Standalone = "yes"
                    Else
                        Glob.Encod = "UTF-8" : Glob.Standalone = "yes"
                    End If
                    '--------------------------------------------------------------------------
                    isUTF16 = (UCase(Glob.Encod) = "UTF-16")

                    xmlReader = New System.Xml.XmlTextReader(filename)
                    xmlReader.XmlResolver = Nothing

                    Dim c As Integer = 0
                    Do While xmlReader.Read

                        Select Case xmlReader.NodeType
                            Case XmlNodeType.Element, _
                                 XmlNodeType.Attribute, _
                                 XmlNodeType.Entity
                                Glob.RootElementName = xmlReader.LocalName
                                Exit Do

                            Case XmlNodeType.Whitespace
                                Exit Select
                            Case Else
                                ' prologNodes starts with one empty slot and grows by one slot per
                                ' stored node, so a file with no prolog nodes still yields a
                                ' TopStrings array of length 1.
                                ReDim Preserve prologNodes(c)
                                ' Each node before the first element is stored as
                                ' NodeType^1^Name^2^Value^3^; a comment " hi " gives Comment^1^^2^
                                ' hi ^3^. Whitespace is skipped and the loop stops at the first
                                ' element, so only the prolog is collected.
                                prologNodes(c) = xmlReader.NodeType.ToString & "^1^" & xmlReader.Name.ToString & "^2^" & xmlReader.Value & "^3^"
                                If xmlReader.NodeType = XmlNodeType.DocumentType _
                               And xmlReader.HasAttributes Then

                                    Try
                                        ' GetAttribute returns Nothing for a missing identifier,
                                        ' so .ToString throws and the fallbacks try SYSTEM alone,
                                        ' then PUBLIC alone. Replacing a pair of adjacent quotes
                                        ' drops an empty quoted value. Example: PUBLIC "-//A"
                                        ' SYSTEM "a.dtd" appends PUBLIC "-//A", a line break, then
                                        ' "a.dtd".
                                        prologNodes(c) += "PUBLIC " & Replace("""" & xmlReader.GetAttribute("PUBLIC").ToString & """" & vbCrLf & """" & xmlReader.GetAttribute("SYSTEM").ToString & """", """""", "")

                                    Catch ex As Exception
                                        Try
                                            prologNodes(c) += "SYSTEM " & Replace("""" & xmlReader.GetAttribute("SYSTEM").ToString & """", """""", "")

                                        Catch exc As Exception
                                            prologNodes(c) += "PUBLIC " & Replace("""" & xmlReader.GetAttribute("PUBLIC").ToString & """", """""", "")
                                        End Try

                                    End Try
                                ElseIf xmlReader.NodeType = XmlNodeType.ProcessingInstruction Then

                                    Dim p As Integer = InStr(UCase(xmlReader.Value), "HREF")

                                    If p > 0 Then

                                        Dim r As Integer = InStr(UCase(xmlReader.Value), ".XSL")
                                        If r > 0 Then

                                            ' Takes the processing instruction's text after "HREF"
                                            ' up to the first ".XSL", then strips =, quotes,
                                            ' spaces and apostrophes. Example: for type="text/xsl"
                                            ' href="style.xsl", p = 17 and r = 28, so Mid(value,
                                            ' 21, 11) gives ="style.xsl" and the result is
                                            ' style.xsl.
                                            Dim xslFilename As String = Replace(Replace(Replace(Replace(Mid(xmlReader.Value, p + 4, r - p), "=", ""), """", ""), " ", ""), "'", "")
                                            ' The stylesheet beside the source file is copied into
                                            ' the temp folder only when the two paths differ, so a
                                            ' file already opened from the temp folder is not
                                            ' copied onto itself. IsInsideFolder rejects a name
                                            ' such as ..\x.xsl, which would resolve outside the
                                            ' temp folder.
                                            If Replace(filename, Dir(filename), xslFilename) <> Glob.TempFolder & xslFilename _
                                               AndAlso IsInsideFolder(Glob.TempFolder, Glob.TempFolder & xslFilename) Then
                                                Try
                                                    FileCopy(Replace(filename, Dir(filename), xslFilename), Glob.TempFolder & xslFilename)
                                                Catch ex As Exception
                                                    BottomPanelActivate(ex.Message, 0, 0)
                                                End Try
                                            End If
                                        End If
                                    End If
                                End If

                                c = c + 1
                        End Select
                    Loop
                    XMLTrVw.TopStrings = New String(prologNodes.Length() - 1) {}
                    prologNodes.CopyTo(XMLTrVw.TopStrings, 0)
                Catch exc As Exception
                    BottomPanelActivate(exc.Message, 0, 0)
                Finally
                    Try
                        ' xmlReader is still Nothing when Load failed before it was created; the
                        ' surrounding Try absorbs that.
                        xmlReader.Close()
                    Catch ex As Exception
                    End Try
                End Try

                OpenProgress.Value = 50
                Me.Refresh()
                ' UTF-16 text is read as it is on disk, since Mono's UnicodePlainText load drops the
                ' byte order mark and the line breaks; its first character, the mark, is kept in
                ' Glob.ByteOrderMark and removed from the editor text. Other text is read in the
                ' encoding its declaration names, as Save writes it.
                If Not isUTF16 Then
                    rchTextBox.Text = File.ReadAllText(filename, Encoding.GetEncoding(Glob.Encod))
                Else
                    rchTextBox.Text = Encoding.Unicode.GetString(File.ReadAllBytes(filename))
                    Glob.ByteOrderMark = Strings.Mid(rchTextBox.Text, 1, 1)
                    rchTextBox.Text = Strings.Mid(rchTextBox.Text, 2)
                End If
                rchTextBox.Modified = False

                ds = New DataSet()
                ds.DataSetName = XMLfileName

                OpenProgress.Value = 60
                Me.Refresh()
                Dim myFileStream As FileStream
                myFileStream = New FileStream(filename, FileMode.Open, FileAccess.Read)

                Try
                    Try
                        ' A failed read may have consumed part of the stream, so the retry reads
                        ' again from the path.
                        InlineSchema = ds.ReadXml(myFileStream) = XmlReadMode.ReadSchema
                    Catch exb As Exception
                        InlineSchema = ds.ReadXml(filename) = XmlReadMode.ReadSchema
                    End Try
                    If Not Except = 2 Then XMLTrVw.DataSet = ds
                Catch ex As Exception
                    BottomPanelActivate(ex.Message, 0, 0)
                Finally
                    Try
                        myFileStream.Close()
                    Catch exc As Exception
                    End Try
                End Try

                OpenProgress.Value = 70
                Me.Refresh()

                If Not Glob.HideGridPage Then
                    ' DGXM_ gets the same styling as DGXML but stays hidden.
                    With Me.DGXM_
                        .Visible = False
                        .BackgroundColor = Color.Lavender
                        .CaptionBackColor = Color.SlateBlue
                        .CaptionForeColor = Color.LemonChiffon
                        .ParentRowsBackColor = Color.Lavender
                        .ParentRowsForeColor = Color.SlateBlue
                        .BackColor = ColorTools.StringToColor(Glob.DataBackColor, False)
                        .ForeColor = ColorTools.StringToColor(Glob.DataForeColor, False)
                        .GridLineColor = Color.MediumSlateBlue
                        .HeaderBackColor = ColorTools.StringToColor(Glob.GridColumnsBackColor, False)
                        .HeaderForeColor = ColorTools.StringToColor(Glob.GridColumnsForeColor, False)
                        If Glob.GridAltRows Then .AlternatingBackColor = ColorTools.StringToColor(Glob.GridAltRowBackColor, False) Else .AlternatingBackColor = .BackColor
                        .Font = New Font(Glob.GridFontName, CInt(Glob.GridFontSize), XMLTrVw.FontValue(Glob.GridFontStyle))
                    End With

                    With Me.DGXML
                        .Visible = True
                        ' Going back to the top first empties the grid's back history, which
                        ' Mono's grid keeps across a new DataSource. Clearing DataSource then
                        ' drops the bindings to the previous DataSet before the new one is attached.
                        Dim member As String
                        Do
                            member = .DataMember
                            .NavigateBack()
                        Loop Until .DataMember = member
                        .DataSource = Nothing
                        .DataSource = ds
                        .BackgroundColor = Color.Lavender
                        .CaptionBackColor = Color.SlateBlue
                        .CaptionForeColor = Color.LemonChiffon
                        .ParentRowsBackColor = Color.Lavender
                        .ParentRowsForeColor = Color.SlateBlue
                        .BackColor = ColorTools.StringToColor(Glob.DataBackColor, False)
                        .ForeColor = ColorTools.StringToColor(Glob.DataForeColor, False)
                        .GridLineColor = Color.MediumSlateBlue
                        .HeaderBackColor = ColorTools.StringToColor(Glob.GridColumnsBackColor, False)
                        .HeaderForeColor = ColorTools.StringToColor(Glob.GridColumnsForeColor, False)
                        If Glob.GridAltRows Then .AlternatingBackColor = ColorTools.StringToColor(Glob.GridAltRowBackColor, False) Else .AlternatingBackColor = .BackColor
                        .Font = New Font(Glob.GridFontName, CInt(Glob.GridFontSize), XMLTrVw.FontValue(Glob.GridFontStyle))
                        .Expand(0)
                        Glob.LevelDepth = 0
                    End With

                    With pnlToolBar
                        .Top = SystemInformation.Border3DSize.Height
                        ' Places the hidden toolbar near the grid's top-right corner, 50 pixels in
                        ' from its right edge.
                        .Left = SystemInformation.Border3DSize.Width + DGXML.Width - .Width - 50
                        .Visible = False
                    End With
                    pcbToolBar.Image = AppImages.StringImage(AppImages.gifDTOtool2)
                    pcbToolBar.Visible = True
                End If

                OpenProgress.Value = 80
                Me.Refresh()
                Dim schemaDataSet As DataSet = New DataSet()

                ' The schema derived by ReadXmlSchema is written to TempXSD.xsd and read back as
                ' the XmlSchema shown in the schema tree.
                Dim tempFileXSD As String = Glob.TempFolder & "TempXSD.xsd"

                myFileStream = New FileStream(filename, FileMode.Open, FileAccess.Read)
                Try
                    Try
                        schemaDataSet.ReadXmlSchema(myFileStream)
                    Catch ex As Exception
                        schemaDataSet.ReadXmlSchema(filename)
                    End Try
                Catch exc As Exception
                    BottomPanelActivate(exc.Message, 0, 0)
                Finally
                    Try
                        myFileStream.Close()
                    Catch ex As Exception
                    End Try
                End Try
                Try : Kill(tempFileXSD) : Catch ex As Exception : End Try

                schemaDataSet.WriteXmlSchema(tempFileXSD)
                schemaDataSet.Dispose()

                OpenProgress.Value = 90
                Me.Refresh()
                ' Load the XSD file into an XmlSchema instance.
                myfile = New StreamReader(tempFileXSD, System.Text.Encoding.UTF8)
                Dim myValidationEventHandler As New ValidationEventHandler(AddressOf ValidationCallbackOne)
                myCachedSchema = System.Xml.Schema.XmlSchema.Read(myfile, myValidationEventHandler)

                ShowSchemaRoot(False)

            ElseIf Strings.Right(UCase(Trim(filename)), 4) = ".XSD" Then
                '---------------  BEGIN OF XSD ------------------------------------------
                Try
                    Form1.ToolStripMenuItemExport.Enabled = False
                    Form1.ToolStripMenuItemExport.ToolTipText = IIf(Form1.ToolStripMenuItemExport.Enabled, _
                        "To convert XML to another data format", _
                    "To Enable Go To: Tools -> Options and uncheck 'Hide Grid Page'")
                Catch ex As Exception
                End Try
                btnOpenTo.Image = AppImages.StringImage(AppImages.gifxsdxml)
                BtnTips.SetToolTip(btnOpenTo, "Create an empty XML from the XSD")
                btnOpenTo.Visible = True
                ' FileKind marks the kind of file: 0 for XML, 1 for XSD, 2 for any other.
                FileKind = 1

                Try
                    If Glob.HideBrowserPage Then TabXML.Controls.Remove(Tab1) Else If Not TabXML.Controls.Contains(Tab1) Then TabXML.Controls.Add(Tab1)
                Catch ex As Exception
                End Try
                Try
                    If Glob.HideTextPage Then TabXML.Controls.Remove(Tab2) Else If Not TabXML.Controls.Contains(Tab2) Then TabXML.Controls.Add(Tab2)
                Catch ex As Exception
                End Try
                If TabXML.Controls.Contains(Tab3) Then TabXML.Controls.Remove(Tab3)
                If TabXML.Controls.Contains(Tab4) Then TabXML.Controls.Remove(Tab4)

                OpenProgress.Value = 50
                Me.Refresh()

                If Not Glob.HideBrowserPage Then
                    Try
                        TabXML.Controls.Item("Tab1").Enabled = True
                        TabXML.Controls.Item("Tab1").Visible = True
                        IEXMLBrowser.Navigate(filename)
                    Catch ex As Exception
                        BottomPanelActivate(ex.Message, 0, 0)
                    End Try
                End If
                Try
                    btnValidate.Enabled = True
                    CanValidate = True
                    If Not Glob.HideSchemaTree Then tvSchema.Visible = True

                    ' The name comes from the time of day with ':' and '.' removed:
                    ' 14:05:09.1234567 gives Temp1405091234567.xsd. Each open gets a different
                    ' file unless two opens share the same tick.
                    Dim tempFileXSD As String = Glob.TempFolder & "Temp" & Replace(Replace(Now.TimeOfDay.ToString, ":", ""), ".", "") & ".xsd"
                    Try
                        Dim fn As Integer = FreeFile()
                        FileSystem.FileOpen(fn, filename, OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)
                        ' The buffer holds one character per byte of the file, so FileGet reads
                        ' the whole file into it.
                        Dim xsdText As String = New String(" ", FileLen(filename))
                        FileGet(fn, xsdText)
                        FileClose(fn)

                        If InStr(xsdText, ":schema ") > 0 Then
                            ' The prefix is the text between the last "<" before ":schema " and
                            ' the colon. For "<xs:schema ..." u = 4 and w = 1, so NameSpaceName is
                            ' "xs". Only a prefixed schema tag followed by a space is found.
                            Dim u As Integer = InStr(xsdText, ":schema ")
                            Dim w As Integer = InStrRev(Strings.Mid(xsdText, 1, u), "<") ' Pointer to "<"
                            NameSpaceName = Strings.Mid(xsdText, w + 1, u - w - 1)

                            If InStr(xsdText, "<!--") > 0 Then
                                ' Comments become annotation and documentation elements under the
                                ' schema's own prefix. The spaced forms are replaced first so the
                                ' padding spaces stay out of the documentation text. Example:
                                ' "<!-- note -->" becomes "<xs:annotation>",
                                ' "<xs:documentation>note</xs:documentation>" and
                                ' "</xs:annotation>" on separate lines.
                                ' Only those inside the schema element: one before or after it, where
                                ' no element may stand, stays in the text as written.
                                Dim schemaEnd As Integer = InStrRev(xsdText, "</" & NameSpaceName & ":schema")
                                Dim head As String = Strings.Left(xsdText, w - 1), tail As String = Strings.Mid(xsdText, schemaEnd)
                                xsdText = Strings.Mid(xsdText, w, schemaEnd - w)
                                xsdText = Replace(Replace(xsdText, "<!-- ", "<" & NameSpaceName & ":annotation>" & vbLf & "<" & NameSpaceName & ":documentation>"), " -->", "</" & NameSpaceName & ":documentation>" & vbLf & "</" & NameSpaceName & ":annotation>")
                                xsdText = Replace(Replace(xsdText, "<!--", "<" & NameSpaceName & ":annotation>" & vbLf & "<" & NameSpaceName & ":documentation>"), "-->", "</" & NameSpaceName & ":documentation>" & vbLf & "</" & NameSpaceName & ":annotation>")
                                xsdText = head & xsdText & tail
                                FileSystem.FileOpen(fn, tempFileXSD, OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)
                                FilePut(fn, xsdText, -1)
                                FileClose(fn)
                            Else
                                ' Without comments, the original file is read directly and no temp
                                ' file is written.
                                tempFileXSD = filename
                            End If
                        Else
                            ' A schema tag without prefix: the original file is read directly.
                            tempFileXSD = filename
                        End If
                    Catch ex As Exception
                        ' Any read or write failure falls back to reading the original file
                        ' unchanged.
                        tempFileXSD = filename
                    End Try

                    ' Load the XSD file into an XmlSchema instance.
                    SchemaFile = tempFileXSD
                    myfile = New StreamReader(tempFileXSD, DeclaredEncoding(tempFileXSD))
                    OpenProgress.Value = 75
                    Me.Refresh()
                    Dim myValidationEventHandler As New ValidationEventHandler(AddressOf ValidationCallbackOne)
                    myCachedSchema = System.Xml.Schema.XmlSchema.Read(myfile, myValidationEventHandler)

                    ShowSchemaRoot(True)
                    SchemaScreen(True)

                    ValidateXML(False)
                    SchemaScreen(False)

                Catch err As Exception
                    ' The progress bar is closed here because Exit Sub leaves before the call at
                    ' the end of the method; the Finally still closes myfile. The raw text is
                    ' loaded so the file stays editable when its schema cannot be read.
                    OpenProgressDeactivate()
                    If Not Glob.HideSchemaTree Then
                        tvSchema.Nodes().Clear()
                        tvSchema.Refresh()
                    End If
                    ' As when the schema loads, the text is read in the encoding its declaration
                    ' names, whatever the last XML file opened was.
                    isUTF16 = False
                    If Not isUTF16 Then
                        rchTextBox.Text = ReadDeclared(filename)
                    Else
                        rchTextBox.Text = Encoding.Unicode.GetString(File.ReadAllBytes(filename))
                        Glob.ByteOrderMark = Strings.Mid(rchTextBox.Text, 1, 1)
                        rchTextBox.Text = Strings.Mid(rchTextBox.Text, 2)
                    End If
                    BottomPanelActivate(err.Message, 0, 0)
                    Exit Sub
                End Try

                '---------------  END OF XSD ------------------------------------------
            Else
                '---------------  BEGIN OF ALL OTHER FILES ------------------------------------------
                Try
                    Form1.ToolStripMenuItemExport.Enabled = False
                    Form1.ToolStripMenuItemExport.ToolTipText = IIf(Form1.ToolStripMenuItemExport.Enabled, _
                        "To convert XML to another data format", _
                    "To Enable Go To: Tools -> Options and uncheck 'Hide Grid Page'")
                Catch ex As Exception
                End Try
                btnAssignTo.Visible = False
                FileKind = 2

                If TabXML.Controls.Contains(Tab1) Then TabXML.Controls.Remove(Tab1)
                If Not TabXML.Controls.Contains(Tab2) Then TabXML.Controls.Add(Tab2)
                If TabXML.Controls.Contains(Tab3) Then TabXML.Controls.Remove(Tab3)
                If TabXML.Controls.Contains(Tab4) Then TabXML.Controls.Remove(Tab4)
                OpenProgress.Value = 50
                Me.Refresh()
                btnValidate.Enabled = False
                tvSchema.Visible = False
                ' No declaration names the encoding of another file: it is read as plain text,
                ' whatever the last XML file opened was.
                isUTF16 = False
                If Not isUTF16 Then
                    rchTextBox.LoadFile(filename, RichTextBoxStreamType.PlainText)
                Else
                    rchTextBox.Text = Encoding.Unicode.GetString(File.ReadAllBytes(filename))
                    Glob.ByteOrderMark = Strings.Mid(rchTextBox.Text, 1, 1)
                    rchTextBox.Text = Strings.Mid(rchTextBox.Text, 2)
                End If
                OpenProgress.Value = 75
                Me.Refresh()
                CanValidate = False
                pnlLWidth = 1
                Me.Width += 1
                ' Other files stop here. The progress bar is closed explicitly because Exit Sub
                ' skips the call after the Try, and the toolbar reset and schema tree steps below
                ' do not run.
                OpenProgressDeactivate()
                XMLTrVw.Visible = True
                Exit Sub

            End If
            '---------------  END OF ALL OTHER FILES --------------------------------------

            OpenProgress.Value = 95
            Me.Refresh()
            XMLTrVw.Visible = True

            UnmodifTxt = rchTextBox.Text
            ModifiedTxt = rchTextBox.Text
            UnmodifTxtLine = 1
            ModifiedTxtLine = 1
            ProcTypes()
            OpenProgress.Value = 97

            If Not Glob.HideSchemaTree Then
                ' Item(0) throws when tvSchema has no nodes. The outer handler then reports it,
                ' and the toolbar setup below is skipped.
                ShowNextNodes(myCachedSchema, tvSchema.Nodes.Item(0))
                tvSchema.ExpandAll()
            End If

            ' myfile is closed again in the Finally; that second close sits inside its own Try.
            myfile.Close()

            OpenProgress.Value = 100
            btnListMbrs.Image = AppImages.StringImage(AppImages.gifListMbrs)
            btnListMbrs.Tag = "1"
            btnComplTag.Image = AppImages.StringImage(AppImages.gifComplTag)
            btnComplTag.Tag = "1"
            btnDecrIntd.Image = AppImages.StringImage(AppImages.gifDecrIntd)
            btnDecrIntd.Tag = "1"
            btnIncrIntd.Image = AppImages.StringImage(AppImages.gifIncrIntd)
            btnIncrIntd.Tag = "1"
            btnCut.Image = AppImages.StringImage(AppImages.gifCut0)
            btnCut.Tag = ""
            btnCopy.Image = AppImages.StringImage(AppImages.gifCopy0)
            btnCopy.Tag = ""
            btnPaste.Image = AppImages.StringImage(AppImages.gifPaste0)
            btnPaste.Tag = ""

            btnSchmCut.Image = AppImages.StringImage(AppImages.gifCut0)
            btnSchmCopy.Image = AppImages.StringImage(AppImages.gifCopy0)
            btnSchmPaste.Image = AppImages.StringImage(AppImages.gifPaste0)
            btnSchmPrprt.Image = AppImages.StringImage(AppImages.PrprtGif0)
            btnUndo.Image = AppImages.StringImage(AppImages.gifUndo0)
            btnUndo.Tag = ""
            btnFind.Image = AppImages.StringImage(AppImages.gifFind)
            btnFind.Tag = "1"
            btnReplace.Image = AppImages.StringImage(AppImages.gifReplace)
            btnReplace.Tag = "1"
            btnFont.Image = AppImages.StringImage(AppImages.gifFont)
            btnFont.Tag = "1"

            btnTreeCut.Image = AppImages.StringImage(AppImages.gifCut0)
            btnTreeCopy.Image = AppImages.StringImage(AppImages.gifCopy0)
            btnTreePaste.Image = AppImages.StringImage(AppImages.gifPaste0)
            btnTreeEdit.Image = AppImages.StringImage(AppImages.TreeEdit)
            btnTreeFind.Image = AppImages.StringImage(AppImages.gifFind)

            btnNewTbl.Image = AppImages.StringImage(AppImages.gifNewTbl)
            btnTblDesign.Image = AppImages.StringImage(AppImages.gifTblDesign0)
            btnPrintGrid.Image = AppImages.StringImage(AppImages.gifPrint0)
            btnFilter.Image = AppImages.StringImage(AppImages.gifFilter0)
            bFiltered = False
            btnFontGrid.Image = AppImages.StringImage(AppImages.gifFont0)
            btnConvert.Image = AppImages.StringImage(AppImages.gifConvert0)
            btnDropdn.Image = AppImages.StringImage(AppImages.gifDropdn0)
            btnRship.Image = AppImages.StringImage(AppImages.gifRship)
            btnBetterView.Image = AppImages.StringImage(AppImages.gifEye0)

            btnTreeFind.Tag = "1"
            btnTreeReplace.Image = AppImages.StringImage(AppImages.gifReplace)
            btnTreeReplace.Tag = "1"
            btnTreeFont.Image = AppImages.StringImage(AppImages.gifFont)
            btnTreeFont.Tag = "1"
            btnTreeXSL.Image = AppImages.StringImage(AppImages.gifXSL)

            lblRowsCount.Text = "Rows " & XMLTrVw.DataSetRecordsCount(ds)
            XMLTrVw.lblRows.Text = lblRowsCount.Text
        Catch ex As Exception
            BottomPanelActivate(ex.Message, 0, 0)
        Finally
            ' Only the selected page shows. Under Mono a page that takes the place of the removed
            ' selected page, or is selected again, stays hidden, and one made visible stays over it.
            For Each p As Control In TabXML.TabPages
                p.Visible = p Is TabXML.SelectedTab
            Next
            Try
                myfile.Close()
                myfile.Dispose()
            Catch ex As Exception
            End Try
        End Try
        OpenProgressDeactivate()
    End Sub

    ''' <summary>
    ''' True when target resolves to a path under baseFolder. An empty baseFolder means the current
    ''' directory, and any path error returns False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal target As String) As Boolean
        Try
            Dim baseFull As String = Path.GetFullPath(If(baseFolder = "", ".", baseFolder))
            ' The trailing separator keeps a sibling such as C:\Temp2\a.xsl from passing as inside
            ' C:\Temp.
            If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString) AndAlso Not baseFull.EndsWith(Path.AltDirectorySeparatorChar.ToString) Then
                baseFull &= Path.DirectorySeparatorChar
            End If
            Dim targetFull As String = Path.GetFullPath(target)
            ' Case is ignored, matching Windows file names.
            Return targetFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "Document state, loading and saving"

    ''' <summary>Indexes of the schema tree's icons in SchmImgList (0 is the schema, 4 a sequence, choice or all).</summary>
    Private Enum ImageType
        ComplexType = 1
        Group = 2
        Annotation = 3
        Content = 5
        Restriction = 6
        AppInfo = 7
        Attribute = 8
        [Function] = 9
        Element = 10
        SimpleType = 11
        Documentation = 12
    End Enum

    ''' <summary>The schema of the document: the XSD itself, or the one derived from the XML.</summary>
    Dim myCachedSchema As XmlSchema
    ''' <summary>0 for an XML document, 1 for an XSD, 2 for any other file.</summary>
    Dim FileKind As Integer
    Dim CanValidate As Boolean
    Dim isUTF16 As Boolean
    ''' <summary>
    ''' UnmodifTxt is the text the schema tree was read from; ModifiedTxt the text after the last
    ''' change, which the next change keeps for Undo.
    ''' </summary>
    Dim UnmodifTxt, ModifiedTxt As String
    Dim UnmodifTxtLine, ModifiedTxtLine As Integer
    ''' <summary>bSchemaTreeHidden and bSchemaTreeClosed: the user hid the schema tree.</summary>
    Dim bSchemaTreeHidden, bSchemaTreeClosed As Boolean
    ''' <summary>A grid cell was edited, so the text must be written anew from the data.</summary>
    Dim GridEdited As Boolean
    Dim bOpenQuery As Boolean
    Dim sTablIndex As Integer
    ''' <summary>The open document's file, and the file its schema tree was read from.</summary>
    Dim DocFile, SchemaFile As String
    ''' <summary>The XML document held its schema inline, so it is written back with it.</summary>
    Dim InlineSchema As Boolean

    Friend WithEvents MenuItemHlpHTMLColr As New MenuItem("HTML &Colors")
    Friend WithEvents MenuItemHlpXSLT As New MenuItem("&XSLT")

    ''' <summary>The encoding attribute of the text's XML declaration; its value is group 1.</summary>
    Private Shared Function Declaration(ByVal text As String) As RegularExpressions.Match
        Return RegularExpressions.Regex.Match(text, "^<\?xml[^>]*encoding\s*=\s*[""']([^""']+)")
    End Function

    ''' <summary>
    ''' A file's text, read in the encoding its declaration names, else in UTF-8 or in the one its
    ''' byte order mark names.
    ''' </summary>
    Private Shared Function ReadDeclared(ByVal fileName As String) As String
        Return File.ReadAllText(fileName, DeclaredEncoding(fileName))
    End Function

    ''' <summary>The encoding a file's declaration names, else UTF-8.</summary>
    Private Shared Function DeclaredEncoding(ByVal fileName As String) As Encoding
        Dim decl As RegularExpressions.Match = Declaration(File.ReadAllText(fileName))
        Return If(decl.Success, Encoding.GetEncoding(decl.Groups(1).Value), Encoding.UTF8)
    End Function

    ''' <summary>
    ''' Writes the document to FileName. After an edit in the grid or the tree, the text is first
    ''' written anew from the data, after the prolog kept at load. UTF-16 text gets back the first
    ''' character that the loader took off; other text is written in the encoding its declaration
    ''' names, else in UTF-8.
    ''' </summary>
    Public Sub Save(ByVal FileName As String)
        Try
            ' A value still being typed in the grid is ended, as when the grid loses the focus, and
            ' counted as an edit.
            If DGXML.ContainsFocus Then TabXML.Focus() : ChangeViewImages(DGXML, EventArgs.Empty) : DGXML.Focus()
            If Modified Or GridEdited Or XMLTrVw.Modified Then
                Dim sw As New StringWriter
                For i As Integer = 0 To XMLTrVw.TopStringsEdit.GetUpperBound(0)
                    If XMLTrVw.TopStringsEdit(i, 0) <> "" Then sw.WriteLine(XMLTrVw.TopStringsEdit(i, 0))
                Next
                XMLTrVw.DataSet.WriteXml(sw, If(InlineSchema, XmlWriteMode.WriteSchema, XmlWriteMode.IgnoreSchema))
                rchTextBox.Text = sw.ToString
            End If
            Dim decl As RegularExpressions.Match = Declaration(rchTextBox.Text)
            If isUTF16 Then
                File.WriteAllText(FileName, Glob.ByteOrderMark & rchTextBox.Text, New UnicodeEncoding(False, False))
            Else
                File.WriteAllText(FileName, rchTextBox.Text, If(decl.Success AndAlso UCase(decl.Groups(1).Value) <> "UTF-8", Encoding.GetEncoding(decl.Groups(1).Value), New UTF8Encoding(False)))
            End If
            Modified = False : GridEdited = False : XMLMode = False : XMLTrVw.Modified = False
            rchTextBox.Modified = False
            glbFileChanged = False
        Catch ex As Exception
            BottomPanelActivate(ex.Message, 0, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Lists a message in the bottom panel, with its place in the text when one is given.
    ''' </summary>
    Private Sub BottomPanelActivate(ByVal msg As String, ByVal line As Integer, ByVal pos As Integer)
        ErrorListBox.Items.Add(IIf(line > 0, "Ln " & line & ", Col " & pos & ": ", "") & msg)
        FitBottomPanel()
    End Sub

    ''' <summary>
    ''' Makes the bottom panel tall enough for every listed message, at least 60 pixels and at most
    ''' half the editor; past that the list scrolls.
    ''' </summary>
    Private Sub FitBottomPanel()
        Dim h As Integer = 4
        For i As Integer = 0 To ErrorListBox.Items.Count - 1
            h += ErrorListBox.GetItemHeight(i)
        Next
        BottomPanel.Height = Math.Max(60, Math.Min(h, ClientSize.Height \ 2))
    End Sub

    ''' <summary>
    ''' Shows the progress bar while a file loads; the document counts as open (FileOpen) only
    ''' once it is loaded, so the loading does not count as an edit.
    ''' </summary>
    Private Sub OpenProgressActivate()
        FileOpen = False
        ErrorListBox.Items.Clear()
        OpenProgress.Value = 0
        OpenProgress.Visible = True
        OpenProgress.BringToFront()
        BottomPanel.Height = 16
    End Sub

    Private Sub OpenProgressDeactivate()
        OpenProgress.Visible = False
        If ErrorListBox.Items.Count > 0 Then FitBottomPanel() Else BottomPanel.Height = 0
        FileOpen = True
    End Sub

    Private Sub ErrorListBox_MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs) Handles ErrorListBox.MeasureItem
        e.ItemHeight = CInt(e.Graphics.MeasureString(ErrorListBox.Items(e.Index).ToString, ErrorListBox.Font, ErrorListBox.Width).Height) + 2
        ' Mono counts the rows a page holds by ItemHeight, so it is the tallest message's height and
        ' the list scrolls to the last message.
        ErrorListBox.ItemHeight = Math.Min(255, Math.Max(ErrorListBox.ItemHeight, e.ItemHeight))
    End Sub

    Private Sub ErrorListBox_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles ErrorListBox.DrawItem
        If e.Index < 0 Then Exit Sub
        e.DrawBackground()
        e.Graphics.DrawString(ErrorListBox.Items(e.Index).ToString, e.Font, New SolidBrush(e.ForeColor), e.Bounds)
    End Sub

    ''' <summary>
    ''' Validates the XML text against the schemas its root names, else against the document's
    ''' schema; an XSD is read from the text (the schema tree follows it) and compiled. Errors go
    ''' to the bottom panel; showResult also reports a valid document there.
    ''' </summary>
    Public Sub ValidateXML(ByVal showResult As Boolean)
        ErrorListBox.Items.Clear()
        BottomPanel.Height = 0
        Try
            If FileKind = 1 Then
                HasXMLSchChanged(True)
                Dim sc As New XmlSchemaSet
                AddHandler sc.ValidationEventHandler, AddressOf ValidationCallbackOne
                sc.Add(XmlSchema.Read(New StringReader(rchTextBox.Text), AddressOf ValidationCallbackOne))
                sc.Compile()
            Else
                Dim st As New XmlReaderSettings
                st.ValidationType = ValidationType.Schema
                st.ValidationFlags = st.ValidationFlags Or XmlSchemaValidationFlags.ProcessSchemaLocation Or XmlSchemaValidationFlags.ReportValidationWarnings
                If InStr(1, rchTextBox.Text, "schemaLocation", CompareMethod.Text) = 0 And Not myCachedSchema Is Nothing Then st.Schemas.Add(myCachedSchema)
                AddHandler st.ValidationEventHandler, AddressOf ValidationCallbackOne
                Dim r As XmlReader = XmlReader.Create(New StringReader(rchTextBox.Text), st, DocFile)
                Try
                    Do While r.Read()
                    Loop
                Finally
                    r.Close()
                End Try
            End If
        Catch ex As XmlException
            BottomPanelActivate(ex.Message, ex.LineNumber, ex.LinePosition)
        Catch ex As Exception
            BottomPanelActivate(ex.Message, 0, 0)
        End Try
        If showResult And ErrorListBox.Items.Count = 0 Then BottomPanelActivate(IIf(FileKind = 1, "The schema", "The document") & " is valid.", 0, 0)
    End Sub

    Private Sub ValidationCallbackOne(ByVal sender As Object, ByVal e As ValidationEventArgs)
        BottomPanelActivate(e.Message, e.Exception.LineNumber, e.Exception.LinePosition)
    End Sub

    ''' <summary>
    ''' Puts a new root node for myCachedSchema in the schema tree. An XSD document (isXSD) may be
    ''' edited through the tree, and its text is the file the schema was read from.
    ''' </summary>
    Private Sub ShowSchemaRoot(ByVal isXSD As Boolean)
        SchemaMode = IIf(isXSD, 1, 0)
        mbSchemaLoaded = Not myCachedSchema Is Nothing
        tvSchema.Nodes.Clear()
        Dim root As New TreeNode("Schema")
        root.Tag = myCachedSchema
        tvSchema.Nodes.Add(root)
        If isXSD Then
            ' The text is read, as it is saved, in the encoding its declaration names.
            rchTextBox.Text = ReadDeclared(SchemaFile)
            isUTF16 = False
            rchTextBox.Modified = False
            UnmodifTxt = rchTextBox.Text
        End If
    End Sub

    ''' <summary>Fills the schema tree under root with the schema's includes and items.</summary>
    Private Sub ShowNextNodes(ByVal s As XmlSchema, ByVal root As TreeNode)
        root.Nodes.Clear()
        If Not s Is Nothing Then ReadXMLSchema(s, root)
    End Sub

    ''' <summary>
    ''' The types the properties window offers: the built-in ones under the schema's prefix, then
    ''' the schema's own named types.
    ''' </summary>
    Private Sub ProcTypes()
        Dim types As New ArrayList
        For Each tc As XmlTypeCode In [Enum].GetValues(GetType(XmlTypeCode))
            Dim st As XmlSchemaSimpleType = XmlSchemaType.GetBuiltInSimpleType(tc)
            If Not st Is Nothing AndAlso st.QualifiedName.Namespace = XmlSchema.Namespace AndAlso Not types.Contains(NameSpaceName & ":" & st.QualifiedName.Name) Then types.Add(NameSpaceName & ":" & st.QualifiedName.Name)
        Next
        types.Sort()
        If Not myCachedSchema Is Nothing Then
            For Each o As XmlSchemaObject In myCachedSchema.Items
                If TypeOf o Is XmlSchemaType AndAlso CType(o, XmlSchemaType).Name <> "" Then types.Add(CType(o, XmlSchemaType).Name)
            Next
        End If
        arrDataTypes = CType(types.ToArray(GetType(String)), String())
    End Sub

    ''' <summary>
    ''' When the text differs from the one the schema tree was read from, reads the schema from the
    ''' text again and, with rebuildTree, rebuilds the tree. Text that is not a schema yet leaves both as they
    ''' were.
    ''' </summary>
    Private Sub HasXMLSchChanged(ByVal rebuildTree As Boolean)
        If rchTextBox.Text = UnmodifTxt Then Exit Sub
        UnmodifTxt = rchTextBox.Text
        Try
            myCachedSchema = XmlSchema.Read(New StringReader(UnmodifTxt), Nothing)
        Catch ex As Exception
            Exit Sub
        End Try
        If rebuildTree Then
            ' The node at the selected node's place in the new tree is selected, so that the tree's
            ' menu acts on an object read from the new text.
            Dim place As New ArrayList, n As TreeNode = tvSchema.SelectedNode
            Do While n IsNot Nothing AndAlso n.Parent IsNot Nothing
                place.Insert(0, n.Index) : n = n.Parent
            Loop
            tvSchema.Nodes(0).Tag = myCachedSchema
            ShowNextNodes(myCachedSchema, tvSchema.Nodes(0))
            tvSchema.ExpandAll()
            ProcTypes()
            n = tvSchema.Nodes(0)
            For Each i As Integer In place
                If i < n.Nodes.Count Then n = n.Nodes(i)
            Next
            If place.Count > 0 Then tvSchema.SelectedNode = n
        End If
    End Sub

    ''' <summary>
    ''' Writes the data's schema beside the document, names it on the root element unless the
    ''' document names a schema already, shows it in the schema tree and selects the page tabName.
    ''' </summary>
    Private Sub AssignXSD2XML(ByVal tabName As String)
        Try
            Dim xsdFile As String = Path.ChangeExtension(DocFile, "xsd")
            XMLTrVw.DataSet.WriteXmlSchema(xsdFile)
            Dim t As String = rchTextBox.Text
            If InStr(1, t, "schemaLocation", CompareMethod.Text) = 0 Then
                ' The root is the first tag that is no declaration, instruction or comment.
                Dim p As Integer = InStr(t, "<")
                Do While p > 0 AndAlso InStr("?!", Mid(t, p + 1, 1)) > 0
                    p = InStr(p + 1, t, "<")
                Loop
                Dim q As Integer = p + 1
                Do While p > 0 And q <= t.Length AndAlso InStr(" />" & vbTab & vbCr & vbLf, Mid(t, q, 1)) = 0
                    q += 1
                Loop
                If p > 0 Then rchTextBox.Text = Strings.Left(t, q - 1) & " xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:noNamespaceSchemaLocation=""" & Path.GetFileName(xsdFile) & """" & Mid(t, q)
            End If
            Dim r As New StreamReader(xsdFile)
            myCachedSchema = XmlSchema.Read(r, AddressOf ValidationCallbackOne)
            r.Close()
            ShowSchemaRoot(False)
            ShowNextNodes(myCachedSchema, tvSchema.Nodes(0))
            tvSchema.ExpandAll()
            TabXML.SelectedTab = TabXML.TabPages(tabName)
        Catch ex As Exception
            BottomPanelActivate(ex.Message, 0, 0)
        End Try
    End Sub

    Private Sub btnAssignTo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAssignTo.Click
        AssignXSD2XML(TabXML.SelectedTab.Name)
    End Sub

    Private Sub XMLView_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize, BottomPanel.Resize
        ' The top toolbar is one row; below it the schema tree with its status bar on the left
        ' (none for other files, or once the user hid it) and the pages on the right.
        TopPanel.Height = ClientSize.Height - BottomPanel.Height
        Dim h As Integer = TopPanel.Height - 25
        Dim w As Integer = IIf(bSchemaTreeHidden Or FileKind = 2 Or Glob.HideSchemaTree, 0, IIf(pnlLWidth < 20, 208, pnlLWidth))
        tvSchema.SetBounds(0, 25, w, h - pnlSchemaStat.Height)
        pnlSchemaStat.SetBounds(0, tvSchema.Bottom, w, pnlSchemaStat.Height)
        spltrCenter.SetBounds(w + 1, 25, 2, h)
        btnHideStructureTree.Location = New Point(w - 12, 27)
        btnHideStructureTree.Visible = w > 0
        TabXML.Dock = DockStyle.None
        TabXML.SetBounds(w + IIf(w > 0, 3, 0), 25, ClientSize.Width - w - IIf(w > 0, 3, 0), h)
        rchTextBox.SetBounds(lineNumbersForRichText1.Width, 25, Tab2.ClientSize.Width - lineNumbersForRichText1.Width, Tab2.ClientSize.Height - 25 - pnlTabXML.Height)
    End Sub

    Private Sub spltrCenter_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles spltrCenter.MouseDown
        bMoved = True
    End Sub

    Private Sub spltrCenter_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles spltrCenter.MouseMove
        If bMoved Then spltrCenter.Left += e.X
    End Sub

#End Region

#Region "Text page"

    ''' <summary>
    ''' A change of the loaded text keeps the text before it for Undo and marks the document as
    ''' changed for the host.
    ''' </summary>
    Private Sub rchTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rchTextBox.TextChanged
        If FileOpen And rchTextBox.Text <> ModifiedTxt Then
            strUND = ModifiedTxt
            lngUNPosition = rchTextBox.SelectionStart
            btnUndo.Tag = "1"
            btnUndo.Image = AppImages.StringImage(AppImages.gifUndo)
            glbFileChanged = True
        End If
        ModifiedTxt = rchTextBox.Text
        ShowTextStatus(sender, e)
    End Sub

    ''' <summary>Line, column and character code at the caret, and the edit buttons it enables.</summary>
    Private Sub ShowTextStatus(ByVal sender As Object, ByVal e As EventArgs) Handles rchTextBox.SelectionChanged, rchTextBox.KeyUp, rchTextBox.MouseUp
        With rchTextBox
            Dim before As String = Strings.Left(.Text, .SelectionStart)
            lblLineNumber.Text = "Ln " & (before.Length - before.Replace(vbLf, "").Length + 1)
            lblColNumber.Text = "Col " & (.SelectionStart - InStrRev(before, vbLf))
            lblAscii.Text = "ASCII" & If(.SelectionStart < .TextLength, " " & AscW(Mid(.Text, .SelectionStart + 1, 1)), "")
            btnCut.Tag = IIf(.SelectionLength > 0, "1", "")
            btnCopy.Tag = btnCut.Tag
            btnPaste.Tag = "1"
            btnCut.Image = AppImages.StringImage(IIf(.SelectionLength > 0, AppImages.gifCut, AppImages.gifCut0))
            btnCopy.Image = AppImages.StringImage(IIf(.SelectionLength > 0, AppImages.gifCopy, AppImages.gifCopy0))
            btnPaste.Image = AppImages.StringImage(AppImages.gifPaste)
        End With
    End Sub

    Private Sub MenuEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuEditUndo.Click, MenuEditCut.Click, MenuEditCopy.Click, MenuEditPaste.Click, MenuEditFind.Click, MenuEditReplace.Click, MenuEditFont.Click, MenuEditSelectAll.Click
        If sender Is MenuEditUndo Then
            btnUndo_Click(btnUndo, e)
        ElseIf sender Is MenuEditCut Then
            rchTextBox.Cut()
        ElseIf sender Is MenuEditCopy Then
            rchTextBox.Copy()
        ElseIf sender Is MenuEditPaste Then
            rchTextBox.Paste()
        ElseIf sender Is MenuEditFind Then
            btnFind_Click(btnFind, e)
        ElseIf sender Is MenuEditReplace Then
            btnReplace_Click(btnReplace, e)
        ElseIf sender Is MenuEditFont Then
            btnFont_Click(btnFont, e)
        Else
            rchTextBox.SelectAll()
        End If
    End Sub

    Private Sub btnValidate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnValidate.Click, MenuEditValidate.Click
        If CanValidate Then ValidateXML(True)
    End Sub

    ''' <summary>The find dialog for the text, as DBTreeView.FindClick is for the tree.</summary>
    Private Sub FindClick(ByVal title As String)
        Dim FindForm As New frmFind
        FindForm.Text = title
        FindForm.ShowDialog()
        If FindForm.Result Then MenuEditFindNext.PerformClick()
    End Sub

    ''' <summary>
    ''' Selects the next match of the find text after the selection (before it when searching
    ''' up). Replace replaces the next match from the selection on, Replace All every match.
    ''' </summary>
    Private Sub MenuEditFindNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuEditFindNext.Click
        With FenlaRen.Common.CFG
            If .sFind = "" Then Exit Sub
            Dim cmp As CompareMethod = IIf(.bMatchCase, CompareMethod.Binary, CompareMethod.Text)
            Dim t As String = rchTextBox.Text
            Dim p As Integer
            If .nCurItem = SearchReplace.wfAll Then
                rchTextBox.Text = Replace(t, .sFind, .sReplace, 1, -1, cmp)
                Exit Sub
            ElseIf .nCurItem = SearchReplace.wfOne Then
                p = InStr(rchTextBox.SelectionStart + 1, t, .sFind, cmp)
            ElseIf .bUp Then
                If rchTextBox.SelectionStart > 0 Then p = InStrRev(t, .sFind, rchTextBox.SelectionStart, cmp)
            Else
                p = InStr(rchTextBox.SelectionStart + rchTextBox.SelectionLength + 1, t, .sFind, cmp)
            End If
            If p = 0 Then
                BottomPanelActivate("""" & .sFind & """ was not found.", 0, 0)
                Exit Sub
            End If
            rchTextBox.Select(p - 1, Len(.sFind))
            If .nCurItem = SearchReplace.wfOne Then
                rchTextBox.SelectedText = .sReplace
                rchTextBox.Select(p - 1, Len(.sReplace))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Converts the encoding: the declaration names the one chosen in frmUTFConvert, and Save
    ''' writes the text in it.
    ''' </summary>
    Private Sub btnUtf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUtf.Click
        Dim f As New frmUTFConvert
        f.lblEncoding.Text = Glob.Encod
        For Each ei As EncodingInfo In Encoding.GetEncodings()
            f.ComboBox1.Items.Add(ei.Name.ToUpper)
        Next
        f.ShowDialog()
        If Not f.Result Then Exit Sub
        Dim t As String = rchTextBox.Text
        Dim enc As String = "encoding=""" & f.newEncoding & """"
        Dim decl As RegularExpressions.Match = RegularExpressions.Regex.Match(t, "^<\?xml[^?]*\?>")
        If Not decl.Success Then
            rchTextBox.Text = "<?xml version=""1.0"" " & enc & "?>" & vbLf & t
        ElseIf InStr(decl.Value, "encoding") > 0 Then
            rchTextBox.Text = RegularExpressions.Regex.Replace(decl.Value, "encoding\s*=\s*(['""])[^'""]*\1", enc) & Mid(t, decl.Length + 1)
        Else
            rchTextBox.Text = RegularExpressions.Regex.Replace(decl.Value, "(version\s*=\s*(['""])[^'""]*\2)", "$1 " & enc) & Mid(t, decl.Length + 1)
        End If
        Glob.Encod = f.newEncoding
        isUTF16 = (UCase(Glob.Encod) = "UTF-16")
        If isUTF16 Then Glob.ByteOrderMark = ChrW(&HFEFF)
    End Sub

    Private Sub MenuItemHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemHlpHTMLColr.Click, MenuItemHlpXSLT.Click
        Dim oHelp As New HelpSystem
        oHelp.Activate(IIf(sender Is MenuItemHlpXSLT, "XSLT", "HTMLColors"))
    End Sub

#End Region

#Region "Tree page, schema tree and grid page"

    Private Sub TreeEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTreeCut.Click, btnTreeCopy.Click, btnTreePaste.Click, btnTreeEdit.Click
        If sender Is btnTreeCut Then
            XMLTrVw.MenuEditCut.PerformClick()
        ElseIf sender Is btnTreeCopy Then
            XMLTrVw.MenuEditCopy.PerformClick()
        ElseIf sender Is btnTreePaste Then
            XMLTrVw.MenuEditPaste.PerformClick()
        Else
            XMLTrVw.MenuEditEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The schema toolbar and menu: the properties window (as Enter in the tree), delete (as the
    ''' Delete key), copy of the selected object's text, and cut (copy, then delete).
    ''' </summary>
    Private Sub SchemaEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSchmPrprt.Click, MenuSchmPrpt.Click, MenuSchmDelete.Click, btnSchmCut.Click, MenuSchmCut.Click, btnSchmCopy.Click, MenuSchmCopy.Click
        If sender Is btnSchmPrprt Or sender Is MenuSchmPrpt Then
            tvSchema_KeyDown(tvSchema, New KeyEventArgs(Keys.Enter))
        ElseIf sender Is MenuSchmDelete Then
            DeleteFromStructure()
        ElseIf SchemaMode = 1 And Not tvSchema.SelectedNode Is Nothing Then
            msSchemaClipboard = New XmlSchemaObjectAsString(tvSchema.SelectedNode.Tag, rchTextBox).Copy()
            If sender Is btnSchmCut Or sender Is MenuSchmCut Then DeleteFromStructure()
        End If
    End Sub

    Private Sub btnRship_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRship.Click, MenuGridRelations.Click
        Dim oRelDlg As New frmRelations
        With oRelDlg
            .DBDataSet = XMLTrVw.DataSet
            .ShowDialog()
            If .AssignXSD2XML Then
                AssignXSD2XML("Tab4")
            ElseIf .Updated Then
                Modified = True
                bOpenQuery = True
                DGXML.DataSource = XMLTrVw.DataSet
                DGXML.Refresh()
                DGXML.Expand(0)
                sTablIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' Under Mono the grid keeps its table links where it laid them out while hidden during the
    ''' load, so the list of tables is expanded anew when the grid shows.
    ''' </summary>
    Private Sub DGXML_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DGXML.VisibleChanged
        If DGXML.Visible And DGXML.DataMember = "" Then DGXML.Collapse(0) : DGXML.Expand(0)
    End Sub

    Private Sub btnFontGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFontGrid.Click, MenuGridFont.Click
        dialogFont1.Font = DGXML.Font
        If dialogFont1.ShowDialog() = DialogResult.OK Then
            DGXML.Font = dialogFont1.Font
            Glob.GridFontName = DGXML.Font.Name
            Glob.GridFontSize = CStr(CInt(DGXML.Font.Size))
            Glob.GridFontStyle = DGXML.Font.Style.ToString
        End If
    End Sub

    ''' <summary>
    ''' Filters the rows of the grid's table through frmFilter or, while filtered, shows them all
    ''' again; the button's image and the menu item follow.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilter.Click, MenuGridFilter.Click
        If DGXML.DataMember = "" Then Exit Sub
        Dim view As DataView = ShownView()
        If bFiltered Then
            view.RowFilter = ""
            bFiltered = False
        Else
            Dim oFilter As New frmFilter
            With oFilter
                .tableName = view.Table.TableName
                .tblGrid = view.Table
                .dGrid = DGXML
                .ShowDialog()
                If .Filtered Then
                    Try
                        view.RowFilter = .strCondition
                        bFiltered = True
                    Catch ex As Exception
                        BottomPanelActivate(ex.Message, 0, 0)
                    End Try
                End If
            End With
        End If
        DGXML_MouseUp(DGXML, e)
    End Sub

    ''' <summary>The rows of the table that the grid shows, as the grid shows them.</summary>
    Private Function ShownView() As DataView
        Return CType(CType(DGXML.BindingContext(DGXML.DataSource, DGXML.DataMember), CurrencyManager).List, DataView)
    End Function

    Dim GridPrinter As DataGridPrint

    ''' <summary>Prints the rows the grid shows on PrintDocument1, after the print dialog.</summary>
    Private Sub btnPrintGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintGrid.Click, MenuGridPrint.Click
        If DGXML.DataMember = "" Then Exit Sub
        Try
            GridPrinter = New DataGridPrint(PrintDocument1, New Grid(DGXML))
            If PrintDialog1.ShowDialog() = DialogResult.OK Then PrintDocument1.Print()
        Catch ex As Exception
            BottomPanelActivate(ex.Message, 0, 0)
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.HasMorePages = GridPrinter.Print(e.Graphics)
    End Sub

    ''' <summary>
    ''' The export of the data (frmConvert), of the grid's table; a format's menu item picks that
    ''' format in the dialog.
    ''' </summary>
    Private Sub Export_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConvert.Click,
            toolConvert1.Click, toolConvert2.Click, toolConvert3.Click, toolConvert4.Click, toolConvert5.Click,
            toolConvert6.Click, toolConvert7.Click, toolConvert8.Click, toolConvert9.Click,
            MenuGridConvert1.Click, MenuGridConvert2.Click, MenuGridConvert3.Click, MenuGridConvert4.Click,
            MenuGridConvert5.Click, MenuGridConvert6.Click, MenuGridConvert7.Click, MenuGridConvert8.Click,
            MenuGridConvert9.Click
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Exit Sub
        Dim oConvert As New frmConvert
        oConvert.DBDataSet = ds
        oConvert.DBView = If(DGXML.DataMember = "", ds.Tables(0).DefaultView, ShownView())
        Dim item As ToolStripItem = TryCast(sender, ToolStripItem)
        If Not item Is Nothing Then oConvert.ListView1.Items(Math.Max(menuTool.Items.IndexOf(item), MenuGridConvert.DropDownItems.IndexOf(item))).Selected = True
        oConvert.ShowDialog()
    End Sub

    Private Sub btnDropdn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDropdn.Click
        menuTool.Show(btnDropdn, New Point(0, btnDropdn.Height))
    End Sub

#End Region

End Class
End Namespace
