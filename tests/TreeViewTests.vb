''' <summary>The Tree page: DBTreeView with its Edit menu and its dialogs, fed as XMLView.PopulateTabs feeds it.</summary>
Public Class TreeViewTests
    Implements IDisposable
    Private Const Shop As String = "<shop><customer><name>Ann</name><city>Oslo</city><order><item>Tea</item></order></customer>" & _
        "<customer><name>Bob</name><city>Rome</city></customer></shop>"

    Private host As New Form

    Public Sub Dispose() Implements IDisposable.Dispose
        host.Dispose()
    End Sub

    Private Function NewTree() As DBTreeView
        Dim tree As New DBTreeView
        tree.TopStrings = New String() {"XmlDeclaration^1^xml^2^version=""1.0""^3^", "Comment^1^^2^ prices ^3^"}
        Dim ds As New DataSet
        ds.ReadXml(New StringReader(Shop))
        tree.DataSet = ds
        host.Controls.Add(tree)
        host.Show()
        tree.TreeHasFocus = True
        Return tree
    End Function

    ''' <summary>The node of the first row of a table (Nothing if none), then its field or child at index.</summary>
    Private Shared Function RowNode(ByVal tree As DBTreeView, ByVal row As Integer) As TreeNode
        Return tree.DBtrVw.Nodes(0).Nodes(2 + row)
    End Function

    ''' <summary>Runs act on the first open form that test accepts, from a timer, so that a modal dialog does not block.</summary>
    Private Shared Sub WhenOpen(ByVal test As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Visible AndAlso test(f) Then
                                           timer.Stop()
                                           act(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub ShowsPrologRowsAndFieldsOfTheDataSet()
        Dim tree As DBTreeView = NewTree()
        Dim root As TreeNode = tree.DBtrVw.Nodes(0)
        Assert.Equal("shop", root.Text)
        Assert.Equal("version=""1.0""", root.Nodes(0).Text)
        Assert.Equal("prices", root.Nodes(1).Text)
        Assert.Equal("customer", RowNode(tree, 0).Text)
        Assert.Equal(New String() {"Ann", "Oslo", "order"}, (From n As TreeNode In RowNode(tree, 0).Nodes Select n.Text).ToArray)
        Assert.Equal("Tea", RowNode(tree, 0).Nodes(2).Nodes(0).Text)
        Assert.Equal("Bob", RowNode(tree, 1).Nodes(0).Text)
        tree.DBtrVw.SelectedNode = RowNode(tree, 1).Nodes(1)
        Assert.Equal("Table: customer Field: city Row: 2", tree.lblTable.Text & " " & tree.lblField.Text & " " & tree.lblRow.Text)

        ' A file with no prolog still shows its rows
        tree.TopStrings = Nothing
        tree.DataSet = tree.DataSet
        Assert.Equal("customer", tree.DBtrVw.Nodes(0).Nodes(0).Text)
    End Sub
    <Fact>
    Public Sub EditsAValueInPlaceIntoTheDataSet()
        Dim tree As DBTreeView = NewTree()
        Dim keyDown As Reflection.MethodInfo = GetType(DBTreeView).GetMethod("TreeTextBox_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim field As TreeNode = RowNode(tree, 1).Nodes(1)
        tree.DBtrVw.SelectedNode = field
        Assert.True(tree.StartNodeEdit(field))
        Assert.Equal("city", tree.TextBoxLabel.Text)

        ' Esc drops a mistyped value
        tree.TreeTextBox.Text = "Rom"
        keyDown.Invoke(tree, New Object() {tree.TreeTextBox, New KeyEventArgs(Keys.Escape)})
        Assert.False(tree.TreeTextBox.Visible)
        Assert.Equal("Rome", tree.DataSet.Tables("customer").Rows(1)("city"))

        tree.StartNodeEdit(field)
        tree.TreeTextBox.Text = "Milan"
        keyDown.Invoke(tree, New Object() {tree.TreeTextBox, New KeyEventArgs(Keys.Enter)})
        Assert.Equal("Milan", tree.DataSet.Tables("customer").Rows(1)("city"))
        Assert.Equal("Milan", field.Text)
        Assert.True(tree.Modified)
        Assert.False(tree.TreeTextBox.Visible)
    End Sub

    <Fact>
    Public Sub EditsAWholeRowInTheRowDialog()
        Dim tree As DBTreeView = NewTree()
        Dim isRowEdit As Func(Of Form, Boolean) = Function(f) TypeOf f Is frmTreeRowEdit
        ' Closed without Ok, the dialog changes nothing
        WhenOpen(isRowEdit, Sub(f) CType(f, frmTreeRowEdit).btnClose.PerformClick())
        tree.StartNodeEdit(RowNode(tree, 0))
        Assert.False(tree.Modified)

        Dim shown As String = ""
        WhenOpen(isRowEdit, Sub(f)
                                Dim dialog As frmTreeRowEdit = CType(f, frmTreeRowEdit)
                                Dim row As DataRow = CType(dialog.DataGrid1.DataSource, DataTable).Rows(0)
                                shown = String.Join(",", row.ItemArray)
                                row("city") = "Bergen"
                                ' The child row's button column opens the child row in a dialog of its own
                                WhenOpen(Function(g) isRowEdit(g) And g IsNot f, Sub(g)
                                                                                     CType(CType(g, frmTreeRowEdit).DataGrid1.DataSource, DataTable).Rows(0)("item") = "Coffee"
                                                                                     CType(g, frmTreeRowEdit).btnOk.PerformClick()
                                                                                 End Sub)
                                Dim orders As DataGridColumnStyle = dialog.DataGrid1.TableStyles(0).GridColumnStyles(2)
                                GetType(frmTreeRowEdit).GetMethod("OpenChildRow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dialog, New Object() {orders, orders.MappingName, "Tea"})
                                dialog.btnOk.PerformClick()
                            End Sub)
        tree.StartNodeEdit(RowNode(tree, 0))
        Assert.Equal("Ann,Oslo,Tea", shown)
        Assert.True(tree.Modified)
        Assert.Equal("Bergen", tree.DataSet.Tables("customer").Rows(0)("city"))
        Assert.Equal("Bergen", RowNode(tree, 0).Nodes(1).Text)
        Assert.Equal("Coffee", RowNode(tree, 0).Nodes(2).Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub CopiesPastesCutsAndDeletesRowsWithTheirChildRows()
        Dim tree As DBTreeView = NewTree()
        Dim customers As DataTable = tree.DataSet.Tables("customer")
        ' Nothing copied yet: paste does nothing
        tree.PasteXMLNode(RowNode(tree, 1))
        Assert.Equal(2, customers.Rows.Count)

        tree.DBtrVw.SelectedNode = RowNode(tree, 0)
        tree.MenuEditCopy.PerformClick()
        tree.DBtrVw.SelectedNode = RowNode(tree, 1)
        WhenOpen(Function(f) TypeOf f Is frmPasteMsg, Sub(f) CType(f, frmPasteMsg).btnAfter.PerformClick())
        tree.MenuEditPaste.PerformClick()
        Assert.Equal(3, customers.Rows.Count)
        Assert.Equal("Ann", customers.Rows(2)("name"))
        Assert.Equal("Tea", RowNode(tree, 2).Nodes(2).Nodes(0).Text)
        Assert.Equal(2, tree.DataSet.Tables("order").Rows.Count)

        tree.DBtrVw.SelectedNode = RowNode(tree, 0)
        tree.TreeHasFocus = True ' the user is back in the tree after the dialog
        tree.MenuEditCut.PerformClick()
        Assert.Equal(New String() {"Bob", "Ann"}, (From r As DataRow In customers.Rows Select CStr(r("name"))).ToArray)
        Assert.Equal(1, tree.DataSet.Tables("order").Rows.Count)
        Assert.Equal("Bob", RowNode(tree, 0).Nodes(0).Text)

        tree.DBtrVw.SelectedNode = RowNode(tree, 1)
        tree.MenuEditDelete.PerformClick()
        Assert.Equal(1, customers.Rows.Count)
        Assert.Equal(0, tree.DataSet.Tables("order").Rows.Count)
    End Sub

    <Fact>
    Public Sub FindsAndReplacesValuesThroughTheFindDialog()
        Dim tree As DBTreeView = NewTree()
        Dim isFind As Func(Of Form, Boolean) = Function(f) TypeOf f Is frmFind
        Common.CFG.sFind = ""
        glbQckFnd = ""
        ' An empty find string is refused and the dialog stays open until closed
        Dim dialog As frmFind = Nothing
        Dim stayed As Boolean
        WhenOpen(isFind, Sub(f)
                             dialog = CType(f, frmFind)
                             dialog.btnFind.PerformClick()
                             stayed = dialog.Visible
                             dialog.btnClose.PerformClick()
                         End Sub)
        tree.FindClick("Find")
        Assert.True(stayed)
        Assert.False(tree.ResultFound)

        WhenOpen(isFind, Sub(f)
                             dialog = CType(f, frmFind)
                             dialog.cbxFind.Text = "tea"
                             dialog.btnFind.PerformClick()
                         End Sub)
        tree.FindClick("Find")
        Assert.Same(RowNode(tree, 0).Nodes(2).Nodes(0), tree.DBtrVw.SelectedNode)

        WhenOpen(isFind, Sub(f)
                             dialog = CType(f, frmFind)
                             dialog.cbxFind.Text = "o"
                             dialog.cbxReplace.Text = "0"
                             dialog.btnReplaceAll.PerformClick()
                         End Sub)
        tree.FindClick("Replace")
        Assert.Equal(New String() {"0sl0", "R0me"}, (From r As DataRow In tree.DataSet.Tables("customer").Rows Select CStr(r("city"))).ToArray)
        Assert.Equal("B0b", RowNode(tree, 1).Nodes(0).Text)
        Assert.True(Common.Modified)
        ' The earlier find string went into the saved history and the dialog's list
        Assert.Contains("tea", glbQckFnd)
        Assert.Equal("tea", dialog.cbxFind.Items(0))
    End Sub

    <Fact>
    Public Sub ChangesTheTreeFontAndItsSavedSettings()
        Dim tree As DBTreeView = NewTree()
        Dim saved() As String = {glbTreeFont, glbTreeFontSize, glbTreeFontStyle, glbFntNm, glbFntSz, glbFntStl}
        Dim isFontDialog As Func(Of Form, Boolean) = Function(f) f.Text = "Font"
        Try
            glbTreeFontSize = "9"
            ' A cancelled dialog keeps the font
            WhenOpen(isFontDialog, Sub(f) f.CancelButton.PerformClick())
            tree.MenuEditFont.PerformClick()
            Assert.Equal(9, tree.DBtrVw.Font.Size)

            WhenOpen(isFontDialog, Sub(f)
                                       tree.dlgFont.Font = New Font(tree.DBtrVw.Font.FontFamily, 14, FontStyle.Bold Or FontStyle.Italic)
                                       f.AcceptButton.PerformClick()
                                   End Sub)
            tree.MenuEditFont.PerformClick()
            Assert.Equal(14, tree.DBtrVw.Font.Size)
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic, tree.DBtrVw.Font.Style)
            Assert.Equal("14", glbTreeFontSize)
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic, DBTreeView.FontValue(glbTreeFontStyle))

            ' Any other argument is the text page's font
            WhenOpen(isFontDialog, Sub(f)
                                       tree.dlgFont.Font = New Font(tree.DBtrVw.Font.FontFamily, 12)
                                       f.AcceptButton.PerformClick()
                                   End Sub)
            Assert.Equal(12, tree.FontClick("").Size)
            Assert.Equal("12", glbFntSz)
            Assert.Equal("14", glbTreeFontSize)
        Finally
            glbTreeFont = saved(0) : glbTreeFontSize = saved(1) : glbTreeFontStyle = saved(2)
            glbFntNm = saved(3) : glbFntSz = saved(4) : glbFntStl = saved(5)
        End Try
    End Sub

    <Fact>
    Public Sub TheEditMenuFollowsTheSelection()
        Dim tree As DBTreeView = NewTree()
        Dim menu As Menu = tree.DBtrVw.ContextMenu
        Common.CFG.sFind = ""
        Dim enabled As Func(Of Menu, String) = Function(m) String.Join(",", (From i As MenuItem In m.MenuItems Where i.Enabled And i.Text <> "-" Select i.Text.Replace("&", "")).ToArray)
        tree.DBtrVw.SelectedNode = RowNode(tree, 0).Nodes(0)
        tree.SetMenuItems(tree.MenuItemEdit)
        Assert.Equal("Edit Node,Copy,Find...,Replace...,Font...", enabled(tree.MenuItemEdit))

        tree.DBtrVw.SelectedNode = RowNode(tree, 0)
        tree.MenuEditCopy.PerformClick()
        tree.DBtrVw.SelectedNode = RowNode(tree, 1)
        tree.SetMenuItems(menu)
        Assert.Equal(13, menu.MenuItems.Count)
        Assert.Equal("Edit Node,Insert,Cut,Copy,Paste,Delete,Find...,Replace...,Font...", enabled(menu))

        ' The context menu's copies run the same handlers
        menu.MenuItems(6).PerformClick()
        Assert.Equal(1, tree.DataSet.Tables("customer").Rows.Count)

        ' Without the focus the tree offers nothing
        tree.TreeHasFocus = False
        tree.SetMenuItems(tree.MenuItemEdit)
        Assert.Equal("Font...", enabled(tree.MenuItemEdit))
    End Sub
End Class

Public Class TextPrintTests
    ''' <summary>
    ''' Prints the box page by page as Form1's PrintPage does, on a bitmap's page since there is no
    ''' printer here, and returns the page count, stopping at 100.
    ''' </summary>
    Private Shared Function PrintedPages(ByVal box As RSRichTextBox) As Integer
        Dim pages, printed As Integer
        Using page As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(page)
            Do
                printed = box.Print(printed, box.TextLength, New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing))
                pages += 1
            Loop While printed < box.TextLength And pages < 100
        End Using
        Return pages
    End Function

    <Fact>
    Public Sub PrintsTheTextOnPagesThatEndWithIt()
        Dim box As New RSRichTextBox
        box.Text = String.Join(vbLf, Enumerable.Range(1, 150).Select(Function(i) "<line n=""" & i & """>" & New String("x"c, i Mod 60) & "</line>"))
        Dim pages As Integer = PrintedPages(box)
        Assert.InRange(pages, 2, 10)
        ' An empty text prints one empty page
        box.Text = ""
        Assert.Equal(1, PrintedPages(box))
    End Sub
End Class
