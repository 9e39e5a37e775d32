''' <summary>
''' The editor control as Form1 hosts it: created with New, placed in a form, fed with PopulateTabs.
''' </summary>
Public Class XMLViewTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "xmlview" & Guid.NewGuid.ToString("N")) & "/"
    Private ReadOnly host As New Form
    Private ReadOnly Editor As XMLView
    Private ReadOnly timers As New List(Of Timer)

    Private Const Xsd As String = "<?xml version=""1.0""?>" & vbLf &
        "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema"">" & vbLf &
        "  <xs:element name=""order"">" & vbLf &
        "    <xs:complexType>" & vbLf &
        "      <xs:sequence>" & vbLf &
        "        <xs:element name=""item"" type=""xs:string""/>" & vbLf &
        "        <xs:element name=""qty"" type=""xs:string""/>" & vbLf &
        "      </xs:sequence>" & vbLf &
        "    </xs:complexType>" & vbLf &
        "  </xs:element>" & vbLf &
        "</xs:schema>" & vbLf

    Public Sub New()
        glbPath = dir
        Directory.CreateDirectory(dir & "Temp")
        Editor = New XMLView
        host.Controls.Add(Editor)
        host.Size = New Size(800, 600)
        host.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timers.ForEach(Sub(t) t.Dispose())
        For Each props As frmProperties In Application.OpenForms.OfType(Of frmProperties).ToList
            props.Close()
        Next
        host.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Private Function Load(ByVal name As String, ByVal text As String) As String
        File.WriteAllText(dir & name, text)
        Editor.XMLfileName = name
        Editor.PopulateTabs(dir & name, 0, "")
        Application.DoEvents()
        Return dir & name
    End Function

    Private Function Order(ByVal qty As String, Optional ByVal schema As String = "order.xsd") As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
            "<order xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:noNamespaceSchemaLocation=""" & schema & """>" & vbLf &
            "  <item>pen</item>" & vbLf & "  <qty>" & qty & "</qty>" & vbLf & "</order>" & vbLf
    End Function

    ''' <summary>Raises a control's event as the user would (a click on a PictureBox, a key...).</summary>
    Private Shared Sub Raise(ByVal c As Object, ByVal name As String, ByVal e As EventArgs)
        c.GetType.GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>Runs act on the next modal dialog that opens, which act must close.</summary>
    Private Sub OnDialog(ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        timers.Add(t)
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       t.Stop()
                                       act(f)
                                       Exit Sub
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Opens the order document and shows its order table on the grid page.</summary>
    Private Sub OrderTableInGrid()
        Load("order.xml", Order("2"))
        Editor.TabXML.SelectedTab = Editor.Tab4
        Editor.DGXML.DataMember = "order"
    End Sub

    ''' <summary>
    ''' Opens a document of one table whose one Integer column holds values, its schema inline, and
    ''' shows the table on the grid page.
    ''' </summary>
    Private Sub IntegerTableInGrid(ByVal name As String, ByVal table As String, ByVal column As String, ByVal ParamArray values() As Integer)
        Dim ds As New DataSet("data")
        ds.Tables.Add(table).Columns.Add(column, GetType(Integer))
        For Each value As Integer In values
            ds.Tables(table).Rows.Add(value)
        Next
        Dim sw As New StringWriter
        ds.WriteXml(sw, XmlWriteMode.WriteSchema)
        Load(name, sw.ToString)
        Editor.TabXML.SelectedTab = Editor.Tab4
        Editor.DGXML.DataMember = table
    End Sub

    Private Function Errors() As String
        Return String.Join(vbLf, Editor.ErrorListBox.Items.Cast(Of Object).Select(Function(o) o.ToString))
    End Function

    <Fact>
    Public Sub AnXmlFileFillsTextTreeGridAndSchemaTree()
        Load("order.xml", Order("2"))
        Assert.Contains("<qty>2</qty>", Editor.rchTextBox.Text)
        Assert.True(Editor.TabXML.TabPages.Contains(Editor.Tab3) And Editor.TabXML.TabPages.Contains(Editor.Tab4))
        Assert.Equal("2", Editor.XMLTrVw.DataSet.Tables("order").Rows(0)("qty"))
        Assert.Same(Editor.XMLTrVw.DataSet, Editor.DGXML.DataSource)
        Assert.True(Editor.tvSchema.Nodes(0).GetNodeCount(True) > 2)
    End Sub

    <Fact>
    Public Sub AnXsdFileFillsTheSchemaTreeAndATextFileOnlyTheText()
        Load("order.xsd", Xsd)
        Assert.Contains("name=""qty""", Editor.rchTextBox.Text)
        Assert.False(Editor.TabXML.TabPages.Contains(Editor.Tab4))
        Assert.Equal("order", Editor.tvSchema.Nodes(0).Nodes(0).Text)
        Load("notes.txt", "just text")
        Assert.Equal("just text", Editor.rchTextBox.Text)
        Assert.Equal(1, Editor.TabXML.TabPages.Count)
        Assert.True(CType(Editor.Tab2, Control).Visible)
        ' The next XML file shows its selected page alone.
        Load("order.xml", Order("2"))
        Assert.Equal({Editor.TabXML.SelectedTab}, Editor.TabXML.TabPages.Cast(Of Control).Where(Function(p) p.Visible))
    End Sub

    <Fact>
    Public Sub SavingWritesTheEditedText()
        Load("order.xml", Order("2"))
        glbFileChanged = False
        Editor.rchTextBox.Text = Editor.rchTextBox.Text.Replace("pen", "ink")
        Assert.True(glbFileChanged)
        Editor.Save(dir & "out.xml")
        Assert.Contains("<item>ink</item>", File.ReadAllText(dir & "out.xml"))
    End Sub

    <Fact>
    Public Sub SavingAfterAGridEditWritesTheData()
        OrderTableInGrid()
        Editor.DGXML(0, 1) = "7"
        Editor.DGXML.CurrentCell = New DataGridCell(0, 0)
        Editor.Save(dir & "out.xml")
        Dim saved As String = File.ReadAllText(dir & "out.xml")
        Assert.StartsWith("<?xml version=""1.0"" encoding=""UTF-8""?>", saved)
        Assert.Contains("<qty>7</qty>", saved)
    End Sub

    <Fact>
    Public Sub SavingAfterATreeEditKeepsThePrologComment()
        Load("order.xml", Order("2").Replace("?>", "?>" & vbLf & "<!-- my order -->"))
        Dim tree As DBTreeView = Editor.XMLTrVw
        Dim qty As TreeNode = tree.DBtrVw.Nodes(0).Nodes(2).Nodes(1)
        tree.DBtrVw.SelectedNode = qty
        tree.StartNodeEdit(qty)
        tree.TreeTextBox.Text = "5"
        Raise(tree.TreeTextBox, "KeyDown", New KeyEventArgs(Keys.Enter))
        Editor.Save(dir & "out.xml")
        Dim doc As New Xml.XmlDocument
        doc.Load(dir & "out.xml")
        Assert.Equal("my order", doc.SelectSingleNode("/comment()").Value.Trim)
        Assert.Equal("5", doc.SelectSingleNode("/order/qty").InnerText)
    End Sub

    <Fact>
    Public Sub SavingDuringAGridCellEditWritesTheTypedValue()
        OrderTableInGrid()
        Editor.DGXML.Focus()
        Editor.DGXML.CurrentCell = New DataGridCell(0, 1)
        Application.DoEvents()
        Dim cell As TextBox = Editor.DGXML.Controls.OfType(Of TextBox).Single(Function(t) t.Visible)
        Raise(cell, "KeyPress", New KeyPressEventArgs("9"c))
        cell.Text = "9"
        Editor.Save(dir & "out.xml")
        Assert.Contains("<qty>9</qty>", File.ReadAllText(dir & "out.xml"))
    End Sub

    <Fact>
    Public Sub AnInlineSchemaIsSavedWithTheData()
        IntegerTableInGrid("shop.xml", "item", "qty", 2)
        Editor.DGXML(0, 0) = 3
        Editor.DGXML.CurrentCell = New DataGridCell(1, 0)
        Editor.Save(dir & "shop.xml")
        Editor.PopulateTabs(dir & "shop.xml", 0, "")
        Assert.Equal(GetType(Integer), Editor.XMLTrVw.DataSet.Tables("item").Columns("qty").DataType)
        Assert.Equal(3, Editor.XMLTrVw.DataSet.Tables("item").Rows(0)("qty"))
    End Sub

    <Fact>
    Public Sub ValidationListsTheErrorsOfAnInvalidDocument()
        File.WriteAllText(dir & "order.xsd", Xsd)
        Load("good.xml", Order("2"))
        Editor.MenuEditValidate.PerformClick()
        Assert.Contains("is valid", Errors())
        Load("bad.xml", Order("2").Replace("<item>pen</item>", "").Replace("<order ", "<order a=""1"" "))
        Editor.MenuEditValidate.PerformClick()
        Assert.Contains("qty", Errors())
        Assert.Contains("'a'", Errors())
        Assert.DoesNotContain("is valid", Errors())
        ' Every message shows in the bottom panel.
        Application.DoEvents()
        Assert.InRange(Editor.ErrorListBox.GetItemRectangle(1).Bottom, 1, Editor.ErrorListBox.ClientSize.Height)
    End Sub

    <Fact>
    Public Sub ValidatingAgainstAMissingSchemaOnlyListsIt()
        Load("order.xml", Order("2", "missing.xsd"))
        Editor.MenuEditValidate.PerformClick()
        Assert.Contains("missing.xsd", Errors())
        Assert.Contains("<qty>2</qty>", Editor.rchTextBox.Text)
    End Sub

    <Fact>
    Public Sub TextToolsEditTheText()
        Load("order.xml", Order("2"))
        Dim box As RichTextBox = Editor.rchTextBox
        Dim start As Integer = box.Text.IndexOf("pen")
        box.Select(start, 3)
        Editor.MenuEditCut.PerformClick()
        Assert.DoesNotContain("pen", box.Text)
        Editor.MenuEditUndo.PerformClick()
        Assert.Contains("<item>pen</item>", box.Text)
        box.Select(start, 3)
        Editor.MenuEditCopy.PerformClick()
        box.Select(box.Text.IndexOf("2</qty>"), 1)
        Editor.MenuEditPaste.PerformClick()
        Assert.Contains("<qty>pen</qty>", box.Text)
        ' Complete tag after an opening tag, then indent its line.
        box.Text = "<a>" & vbLf & "<item>"
        box.Select(box.TextLength, 0)
        Raise(Editor.btnComplTag, "Click", EventArgs.Empty)
        Assert.Equal("<a>" & vbLf & "<item></item>" & vbLf, box.Text)
        box.Select(0, 0)
        Raise(Editor.btnIncrIntd, "Click", EventArgs.Empty)
        Assert.StartsWith("    <a>", box.Text)
        Assert.Equal("Ln 1", Editor.lblLineNumber.Text)
        ' The tag's name ends at its ">", whatever its content holds after it.
        box.Text = "<a>some text"
        box.Select(box.TextLength, 0)
        Raise(Editor.btnComplTag, "Click", EventArgs.Empty)
        Assert.Equal("<a>some text</a>" & vbLf, box.Text)
    End Sub

    <Fact>
    Public Sub EachLineNumberStandsBesideTheFirstRowOfItsLine()
        Load("long.xml", "<a>" & vbLf & "<b>" & String.Join(" ", Enumerable.Repeat("word", 200)) & "</b>" & vbLf & "</a>")
        Editor.TabXML.SelectedTab = Editor.Tab2
        Application.DoEvents()
        Dim box As RichTextBox = Editor.rchTextBox
        Dim h As Integer = box.Font.Height
        Dim second As Integer = box.GetPositionFromCharIndex(box.Text.IndexOf("<b>")).Y
        Dim last As Integer = box.GetPositionFromCharIndex(box.Text.IndexOf("</a>")).Y
        Assert.True(last - second > 2 * h)
        Using shot As New Bitmap(Editor.lineNumbersForRichText1.Width, Editor.lineNumbersForRichText1.Height)
            Editor.lineNumbersForRichText1.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
            Dim inked = Function(top As Integer, bottom As Integer) Enumerable.Range(top, bottom - top).Any(Function(y) Enumerable.Range(0, shot.Width).Any(Function(x) shot.GetPixel(x, y).GetBrightness < 0.5))
            ' Number 2 beside the long line's first row, none beside its wrapped rows, 3 beside the last line.
            Assert.True(inked(second, second + h))
            Assert.False(inked(second + h, last))
            Assert.True(inked(last, last + h))
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarCutCopyAndPasteEditTheSelection()
        Load("order.xml", Order("2"))
        Dim box As RichTextBox = Editor.rchTextBox
        ' The user selects with the mouse; releasing it enables the buttons.
        Dim pick As Action(Of String, Integer) = Sub(text, length)
                                                     box.Select(box.Text.IndexOf(text), length)
                                                     Raise(box, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                                 End Sub
        pick("pen", 3)
        Raise(Editor.btnCopy, "Click", EventArgs.Empty)
        pick("2</qty>", 1)
        Raise(Editor.btnPaste, "Click", EventArgs.Empty)
        Assert.Contains("<qty>pen</qty>", box.Text)
        pick("pen", 3)
        Raise(Editor.btnCut, "Click", EventArgs.Empty)
        Assert.Contains("<item></item>", box.Text)
    End Sub

    ''' <summary>Types typed before the end tag on the text page and opens List Members.</summary>
    Private Function ListMembersAfter(ByVal typed As String) As RichTextBox
        Load("order.xml", Order("2"))
        Editor.TabXML.SelectedTab = Editor.Tab2
        Dim box As RichTextBox = Editor.rchTextBox
        box.Focus()
        box.Select(box.Text.IndexOf("</order>"), 0)
        box.SelectedText = typed
        Raise(Editor.btnListMbrs, "Click", EventArgs.Empty)
        Application.DoEvents()
        Assert.True(Editor.lstbxHints.Visible)
        Return box
    End Function

    <Fact>
    Public Sub ListMembersStaysUpUntilAnEntryIsPicked()
        Dim box As RichTextBox = ListMembersAfter("<xsl:te")
        Assert.Equal("<xsl:template match="""" name="""" priority="""" mode=""""></xsl:template>", Editor.lstbxHints.SelectedItem)
        Raise(Editor.lstbxHints, "DoubleClick", EventArgs.Empty)
        Assert.False(Editor.lstbxHints.Visible)
        Assert.Contains("  <qty>2</qty>" & vbLf & "<xsl:template match", box.Text)
    End Sub

    <Fact>
    Public Sub EnterOnListMembersWithNoEntrySelectedInsertsNothing()
        Dim box As RichTextBox = ListMembersAfter("<Item")
        Dim before As String = box.Text
        Assert.Equal(-1, Editor.lstbxHints.SelectedIndex)
        Raise(Editor.lstbxHints, "KeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(before, box.Text)
    End Sub

    <Fact>
    Public Sub ThePointerOverAnXsdsTextMovesTheTreeSelectionAndLeavesTheFocus()
        Load("order.xsd", Xsd)
        Editor.TabXML.SelectedTab = Editor.Tab2
        Dim box As RichTextBox = Editor.rchTextBox
        box.Focus()
        box.Select(box.Text.IndexOf("name=""qty"""), 0)
        Raise(box, "MouseEnter", EventArgs.Empty)
        Raise(box, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
        Assert.True(box.Focused)
        Assert.Equal("qty", Editor.tvSchema.SelectedNode.Text)
    End Sub

    ''' <summary>Answers the find dialog that button opens with the texts, then presses go.</summary>
    Private Sub FindWith(ByVal button As PictureBox, ByVal text As String, ByVal go As Func(Of frmFind, XPButton), Optional ByVal replacement As String = "")
        OnDialog(Sub(f)
                     Dim find As frmFind = CType(f, frmFind)
                     find.cbxFind.Text = text
                     find.cbxReplace.Text = replacement
                     go(find).PerformClick()
                 End Sub)
        Raise(button, "Click", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub FindAndReplaceWorkOnTheText()
        Load("order.xml", Order("2"))
        Editor.rchTextBox.Select(0, 0)
        FindWith(Editor.btnFind, "item", Function(f) f.btnFind)
        Assert.Equal("item", Editor.rchTextBox.SelectedText)
        FindWith(Editor.btnReplace, "pen", Function(f) f.btnReplaceAll, "ink")
        Assert.Contains("<item>ink</item>", Editor.rchTextBox.Text)
    End Sub

    <Fact>
    Public Sub ConvertingTheEncodingRewritesTheDeclarationAndTheFile()
        Load("order.xml", Order("2"))
        OnDialog(Sub(f)
                     Dim u As frmUTFConvert = CType(f, frmUTFConvert)
                     u.ComboBox1.Text = "UTF-16"
                     u.btnOk.PerformClick()
                 End Sub)
        Raise(Editor.btnUtf, "Click", EventArgs.Empty)
        Assert.StartsWith("<?xml version=""1.0"" encoding=""UTF-16""?>", Editor.rchTextBox.Text)
        Editor.Save(dir & "out.xml")
        Dim bytes As Byte() = File.ReadAllBytes(dir & "out.xml")
        Assert.Equal(&HFF, bytes(0))
        Assert.Equal(&HFE, bytes(1))
        Dim doc As New Xml.XmlDocument
        doc.Load(dir & "out.xml")
        Assert.Equal("2", doc.SelectSingleNode("/order/qty").InnerText)
        ' Opened again, the UTF-16 text shows as it is on disk and is saved unchanged byte for byte.
        Editor.PopulateTabs(dir & "out.xml", 0, "")
        Assert.StartsWith("<?xml version=""1.0"" encoding=""UTF-16""?>" & vbLf & "<order", Editor.rchTextBox.Text)
        Editor.Save(dir & "again.xml")
        Assert.Equal(bytes, File.ReadAllBytes(dir & "again.xml"))
        ' A file without declaration opened after the UTF-16 one, or a text file, shows as it is.
        Load("plain.xml", "<a>b</a>")
        Assert.Equal("<a>b</a>", Editor.rchTextBox.Text)
        Editor.PopulateTabs(dir & "out.xml", 0, "")
        Load("notes.txt", "just text")
        Assert.Equal("just text", Editor.rchTextBox.Text)
        ' A file declared in a one-byte encoding shows its letters, and saved unchanged keeps them.
        For Each name As String In {"latin.xml", "latin.xsd", "broken.xsd"}
            Dim latin As Byte() = Encoding.GetEncoding("ISO-8859-1").GetBytes(Xsd.Replace("?>", " encoding=""ISO-8859-1""?>").Replace("item", "Köln").Replace("</xs:schema>", If(name = "broken.xsd", "", "</xs:schema>")))
            File.WriteAllBytes(dir & name, latin)
            Editor.PopulateTabs(dir & name, 0, "")
            Assert.Contains("Köln", Editor.rchTextBox.Text)
            Editor.Save(dir & "again.xml")
            Assert.Equal(latin, File.ReadAllBytes(dir & "again.xml"))
        Next
    End Sub

    <Fact>
    Public Sub ASchemaObjectIsSelectedRetypedAndDeleted()
        ' A blank line, which the program does not write, moves the objects' lines in its text.
        Dim text As String = Xsd.Replace("<xs:sequence>", "<xs:sequence>" & vbLf)
        Load("order.xsd", text)
        Dim qty As TreeNode = Editor.tvSchema.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Nodes(1)
        Assert.Equal("qty", qty.Text)
        ' The text follows the selection.
        Raise(Editor.tvSchema, "Click", EventArgs.Empty)
        Editor.tvSchema.SelectedNode = qty
        Raise(Editor.rchTextBox, "MouseLeave", EventArgs.Empty)
        Assert.StartsWith("xs:element name=""qty""", Editor.rchTextBox.SelectedText)
        ' The context menu offers Move Up, not Move Down, to the last of two.
        Raise(Editor.menuSchm, "Opening", New ComponentModel.CancelEventArgs)
        Assert.True(Editor.MenuSchmMoveUp.Enabled And Editor.MenuSchmDelete.Enabled)
        Assert.False(Editor.MenuSchmMoveDn.Enabled)
        ' The properties window opened with no change leaves the text as it is; closed with its X,
        ' it opens again.
        Editor.MenuSchmPrpt.PerformClick()
        Editor.tvSchema.SelectedNode = qty.PrevNode
        Assert.Equal(text, Editor.rchTextBox.Text)
        Application.OpenForms.OfType(Of frmProperties).Single.Close()
        ' The properties window changes its type; the next selection writes it into the text.
        Editor.tvSchema.SelectedNode = qty
        Editor.MenuSchmPrpt.PerformClick()
        Dim props As frmProperties = Application.OpenForms.OfType(Of frmProperties).Single
        Assert.Contains("xs:int", props.cbTypes.Items.Cast(Of String))
        props.cbTypes.SelectedItem = "xs:int"
        Raise(props.cbTypes, "SelectionChangeCommitted", EventArgs.Empty)
        Editor.tvSchema.SelectedNode = qty.PrevNode
        Assert.Contains("name=""qty"" type=""xs:int""", Editor.rchTextBox.Text)
        ' Delete removes the object selected, in the tree read anew, from the text and the tree.
        Editor.MenuSchmDelete.PerformClick()
        Assert.DoesNotContain("item", Editor.rchTextBox.Text)
        Assert.Equal(1, Editor.tvSchema.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Nodes.Count)
        ' Back in the properties window nothing is written again, so Delete still finds the object.
        Raise(props, "Activated", EventArgs.Empty)
        Editor.tvSchema.SelectedNode = Editor.tvSchema.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Nodes(0)
        Editor.MenuSchmDelete.PerformClick()
        Assert.DoesNotContain("qty", Editor.rchTextBox.Text)
    End Sub

    <Fact>
    Public Sub AnUnprefixedSchemaAChoiceCommentsAndOneByteLettersShowInTheSchemaTree()
        Load("plain.xsd", Xsd.Replace("xs:", "").Replace("xmlns:xs", "xmlns"))
        Assert.Equal("order", Editor.tvSchema.Nodes(0).Nodes(0).Text)
        Load("choice.xsd", Xsd.Replace("<xs:element name=""qty"" type=""xs:string""/>", "<xs:choice><xs:element name=""cash""/><xs:element name=""card""/></xs:choice>"))
        Dim sequence As TreeNode = Editor.tvSchema.Nodes(0).Nodes(0).Nodes(0).Nodes(0)
        Assert.Equal({"item", "cash", "card"}, sequence.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Comments before and after the schema stay in the text as written; one inside it becomes
        ' an annotation.
        Load("commented.xsd", Xsd.Replace("?>", "?>" & vbLf & "<!-- shelf -->").Replace("""order"">", """order""><!-- items -->") & "<!-- end -->" & vbLf)
        Assert.Equal("order", Editor.tvSchema.Nodes(0).Nodes(0).Text)
        Assert.Contains("<!-- shelf -->", Editor.rchTextBox.Text)
        Assert.EndsWith("</xs:schema>" & vbLf & "<!-- end -->" & vbLf, Editor.rchTextBox.Text)
        Assert.Contains("<xs:documentation>items</xs:documentation>", Editor.rchTextBox.Text)
        ' A schema declared in a one-byte encoding, with a comment, shows its names with their letters.
        File.WriteAllBytes(dir & "latin.xsd", Encoding.GetEncoding("ISO-8859-1").GetBytes(Xsd.Replace("?>", " encoding=""ISO-8859-1""?>").Replace("order", "Köln").Replace("<xs:sequence>", "<xs:sequence><!-- Genève -->")))
        Editor.PopulateTabs(dir & "latin.xsd", 0, "")
        Assert.Equal("Köln", Editor.tvSchema.Nodes(0).Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub TheSchemaMenuFollowsTheSelectionWhereverTheTreeIsScrolled()
        Load("order.xsd", Xsd)
        Dim qty As TreeNode = Editor.tvSchema.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Nodes(1)
        Raise(Editor.tvSchema, "Click", EventArgs.Empty)
        Editor.tvSchema.SelectedNode = qty
        Raise(Editor.menuSchm, "Opening", New ComponentModel.CancelEventArgs)
        ' With nothing selected, no edit is offered.
        Editor.tvSchema.SelectedNode = Nothing
        Raise(Editor.menuSchm, "Opening", New ComponentModel.CancelEventArgs)
        Assert.False(Editor.MenuSchmMoveUp.Enabled Or Editor.MenuSchmAdd.Enabled)
        ' Scrolled to the top of the tree, an object is still moved and deleted.
        host.Height = 130
        Application.DoEvents()
        Editor.tvSchema.SelectedNode = qty.PrevNode
        Editor.tvSchema.TopNode = qty.PrevNode
        Assert.Same(qty.PrevNode, Editor.tvSchema.TopNode)
        Raise(Editor.menuSchm, "Opening", New ComponentModel.CancelEventArgs)
        Assert.True(Editor.MenuSchmMoveDn.Enabled And Editor.MenuSchmDelete.Enabled)
        Editor.MenuSchmDelete.PerformClick()
        Assert.DoesNotContain("item", Editor.rchTextBox.Text)
    End Sub

    <Fact>
    Public Sub AFilterValueTheDataCannotReadIsReportedAndTheGridStaysUnfiltered()
        IntegerTableInGrid("stock.xml", "part", "Qty", 2, 5)
        Using driver As New DialogDriver
            driver.On(Of frmFilter)(Sub(f)
                                        FilterTests.PressColumnButton(f, 0)
                                        DialogDriver.Click(f, "btnFilter")
                                    End Sub)
            driver.On(Of frmFilterNumeric)(Sub(f) FilterTests.SetConditions(f, ">", "abc", "", ""))
            Raise(Editor.btnFilter, "Click", EventArgs.Empty)
        End Using
        Assert.Equal(2, CType(Editor.DGXML.BindingContext(Editor.DGXML.DataSource, "part"), CurrencyManager).Count)
        Assert.Contains("abc", Errors())
    End Sub

    <Fact>
    Public Sub GoingBackInTheGridNeverReachesAnEarlierFile()
        Load("books.xml", "<Library><book><title>A</title></book><book><title>B</title></book></Library>")
        Editor.TabXML.SelectedTab = Editor.Tab4
        Editor.DGXML.NavigateTo(0, "book")
        Load("plants.xml", "<Garden><plant><name>Fern</name></plant><plant><name>Moss</name></plant></Garden>")
        Editor.DGXML.NavigateTo(0, "plant")
        Editor.DGXML.NavigateBack()
        Editor.DGXML.NavigateBack()
        Assert.Same(Editor.XMLTrVw.DataSet, Editor.DGXML.DataSource)
        Assert.Equal("", Editor.DGXML.DataMember)
    End Sub

    <Fact>
    Public Sub GridButtonsOpenTheGridDialogsTheExportAndTheXslSetup()
        OrderTableInGrid()
        Dim opened As New List(Of String)
        For Each button As PictureBox In {Editor.btnNewTbl, Editor.btnTblDesign, Editor.btnRship, Editor.btnFilter, Editor.btnPrintGrid, Editor.btnConvert, Editor.btnTreeXSL}
            OnDialog(Sub(f)
                         opened.Add(f.GetType.Name)
                         f.Close()
                     End Sub)
            Raise(button, "Click", EventArgs.Empty)
        Next
        Assert.Equal({"frmNewTable", "frmTableDesign", "frmRelations", "frmFilter", "DialogForm", "frmConvert", "frmXSLSetup"}, opened)
        ' The print dialog's document draws the grid.
        Using page As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(page)
            Dim e As New Drawing.Printing.PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), Nothing)
            Raise(Editor.PrintDialog1.Document, "PrintPage", e)
            Assert.False(e.HasMorePages)
        End Using
    End Sub
End Class
