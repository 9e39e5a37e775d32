Public Class FilterTests
    Private Shared Function Sales() As DataTable
        Dim t As New DataTable("sale")
        t.Columns.Add("customer", GetType(String))
        t.Columns.Add("amount", GetType(Integer))
        t.Columns.Add("day", GetType(DateTime))
        t.Rows.Add("Ann", 3, #1/15/2020#)
        t.Rows.Add("O'Hara", 8, #3/2/2021#)
        t.Rows.Add("Bob", 12, #7/9/2021#)
        Return t
    End Function

    ''' <summary>Opens the filter on the table the way XMLView's filter button does.</summary>
    Private Shared Function Filter(ByVal t As DataTable) As frmFilter
        Dim oFilter As New frmFilter
        With oFilter
            .Title = "Filter records"
            .tableName = t.TableName
            .dGrid = New DataGrid
            .tblGrid = t
            .ShowDialog()
        End With
        Return oFilter
    End Function

    Private Shared Function Shown(ByVal t As DataTable, ByVal condition As String) As Integer
        Return New DataView(t, condition, "", DataViewRowState.CurrentRows).Count
    End Function

    ''' <summary>Makes a cell of the criteria row current and presses the button it shows.</summary>
    Friend Shared Sub PressColumnButton(ByVal f As frmFilter, ByVal column As Integer)
        Dim grid As DataGrid = DialogDriver.Find(Of DataGrid)(f, "DataGrid1")
        grid.CurrentCell = New DataGridCell(0, column)
        grid.Controls.OfType(Of XPButton).First(Function(b) b.Visible).PerformClick()
    End Sub

    Friend Shared Sub SetConditions(ByVal f As Form, ByVal op1 As String, ByVal value1 As String, ByVal op2 As String, ByVal value2 As String)
        DialogDriver.Find(Of ComboBox)(f, "ComboBox1").Text = op1
        DialogDriver.Find(Of TextBox)(f, "TextBox1").Text = value1
        DialogDriver.Find(Of ComboBox)(f, "ComboBox2").Text = op2
        DialogDriver.Find(Of TextBox)(f, "TextBox2").Text = value2
        DialogDriver.Click(f, "btnFilter")
    End Sub

    <Fact>
    Public Sub QuotesInAValueTypedInTheCriteriaRowAreKept()
        Dim t As DataTable = Sales()
        Using driver As New DialogDriver
            driver.On(Of frmFilter)(Sub(f)
                                        CType(DialogDriver.Find(Of DataGrid)(f, "DataGrid1").DataSource, DataTable).Rows(0)("customer") = "O'Hara"
                                        DialogDriver.Click(f, "btnFilter")
                                    End Sub)
            Dim oFilter As frmFilter = Filter(t)
            Assert.True(oFilter.Filtered)
            Assert.Equal(1, Shown(t, oFilter.strCondition))
        End Using
    End Sub

    <Fact>
    Public Sub TextConditionFiltersAndReopensAsItWasSet()
        Dim t As DataTable = Sales()
        Using driver As New DialogDriver
            driver.On(Of frmFilter)(Sub(f)
                                        PressColumnButton(f, 0)
                                        Assert.Equal(2, Shown(t, DialogDriver.Find(Of RichTextBox)(f, "RichTextBox1").Text))
                                        PressColumnButton(f, 0)
                                        DialogDriver.Click(f, "btnFilter")
                                    End Sub)
            driver.On(Of frmFilterString)(Sub(f)
                                              DialogDriver.Find(Of ComboBox)(f, "ComboBox1").Text = "<>"
                                              DialogDriver.Find(Of TextBox)(f, "TextBox1").Text = "Bob"
                                              DialogDriver.Click(f, "btnFilter")
                                          End Sub)
            driver.On(Of frmFilterString)(Sub(f)
                                              Assert.Equal("<>", DialogDriver.Find(Of ComboBox)(f, "ComboBox1").Text)
                                              Assert.Equal("Bob", DialogDriver.Find(Of TextBox)(f, "TextBox1").Text)
                                              DialogDriver.Find(Of ComboBox)(f, "ComboBox1").Text = "="
                                              DialogDriver.Find(Of TextBox)(f, "TextBox1").Text = "O'Hara"
                                              DialogDriver.Click(f, "btnFilter")
                                          End Sub)
            Dim oFilter As frmFilter = Filter(t)
            Assert.True(oFilter.Filtered)
            Assert.Equal(1, Shown(t, oFilter.strCondition))
        End Using
    End Sub

    <Fact>
    Public Sub NumericRangeFiltersAndClearingItDiscardsTheFilter()
        Dim t As DataTable = Sales()
        Using driver As New DialogDriver
            driver.On(Of frmFilter)(Sub(f)
                                        PressColumnButton(f, 1)
                                        Assert.Equal(2, Shown(t, DialogDriver.Find(Of RichTextBox)(f, "RichTextBox1").Text))
                                        PressColumnButton(f, 1)
                                        DialogDriver.Click(f, "btnFilter")
                                    End Sub)
            driver.On(Of frmFilterNumeric)(Sub(f) SetConditions(f, ">=", "5", "<=", "12"))
            driver.On(Of frmFilterNumeric)(Sub(f)
                                               Assert.Equal("<=", DialogDriver.Find(Of ComboBox)(f, "ComboBox2").Text)
                                               Assert.Equal("12", DialogDriver.Find(Of TextBox)(f, "TextBox2").Text)
                                               DialogDriver.Click(f, "btnClear")
                                               DialogDriver.Click(f, "btnFilter")
                                           End Sub)
            Dim oFilter As frmFilter = Filter(t)
            Assert.False(oFilter.Filtered)
            Assert.Equal(3, Shown(t, oFilter.strCondition))
            Assert.True(driver.Done)
        End Using
    End Sub

    <Fact>
    Public Sub DateRangeFilters()
        Dim t As DataTable = Sales()
        Using driver As New DialogDriver
            driver.On(Of frmFilter)(Sub(f)
                                        ' The grid fills its box, so the date column's button shows.
                                        Assert.Equal(DialogDriver.Find(Of GroupBox)(f, "GroupBox1").DisplayRectangle.Size, DialogDriver.Find(Of DataGrid)(f, "DataGrid1").Size)
                                        PressColumnButton(f, 2)
                                        DialogDriver.Click(f, "btnFilter")
                                    End Sub)
            driver.On(Of frmFilterDate)(Sub(f) SetConditions(f, ">=", "01/01/2021", "<", "06/30/2021"))
            Dim oFilter As frmFilter = Filter(t)
            Assert.True(oFilter.Filtered)
            Assert.Equal(1, Shown(t, oFilter.strCondition))
        End Using
    End Sub

    <Fact>
    Public Sub DemoVersionShowsTheRestrictionInsteadOfFiltering()
        Dim t As DataTable = Sales()
        glbDemo = True
        Try
            Using driver As New DialogDriver
                driver.On(Of frmFilter)(Sub(f) DialogDriver.Click(f, "btnFilter"))
                driver.On(Of frmAbout)(Sub(f)
                                           Assert.Equal(GridDialogTexts.Version, f.Text)
                                           Assert.Equal(FilterDemoMessage, DialogDriver.Find(Of Label)(f, "Label4").Text)
                                           DialogDriver.Click(f, "Button1")
                                       End Sub)
                Assert.False(Filter(t).Filtered)
                Assert.True(driver.Done)
            End Using
        Finally
            glbDemo = False
        End Try
    End Sub

    Private Class TypedDate
        Inherits DateTimeTextBox
        Public Sub KeyReleased()
            OnKeyUp(New KeyEventArgs(Keys.D3))
        End Sub
    End Class

    <Fact>
    Public Sub ANewDateBoxTakesTheFirstDigitsTyped()
        Using form As New frmFilterDate
            form.Show()
            Dim box As DateTimeTextBox = DialogDriver.Find(Of DateTimeTextBox)(form, "TextBox1")
            For Each c As Char In "01012023"
                Dim e As New KeyPressEventArgs(c)
                GetType(DateTimeTextBox).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
                ' The text box itself puts in a key that the handler leaves.
                If Not e.Handled Then box.SelectedText = c
            Next
            Assert.Equal("01/01/2023", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DateBoxWarnsOfAThirteenthMonthWithItsMessage()
        Using form As New Form, box As New TypedDate
            form.Controls.Add(box)
            form.Show()
            box.ErrMessageVisible = True
            box.Text = "13/01/2021"
            box.KeyReleased()
            Dim tip As ToolTip = GetType(DateTimeTextBox).GetField("ToolTipDate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
            Assert.Equal(FenlaRen.Resources.gs_DateTimeTextBox_ErrMessageMaxMonths0, tip.GetToolTip(box))
            Assert.Contains("month", tip.GetToolTip(box))
        End Using
    End Sub

    ''' <summary>A key pressed and released, as the window system hands it to the control.</summary>
    Private Shared Sub Press(ByVal c As Control, ByVal key As Keys)
        For Each msg As Integer In {&H100, &H101}
            GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(key), IntPtr.Zero)})
        Next
    End Sub

    <Fact>
    Public Sub NumericCellInAGridMovesByItsKeysWhenItLosesTheFocus()
        Dim t As New DataTable("n")
        t.Columns.Add("a", GetType(Integer)) : t.Columns.Add("b", GetType(Integer)) : t.Columns.Add("c", GetType(Integer))
        For i As Integer = 0 To 59 : t.Rows.Add(i, i, i) : Next
        Using form As New Form, grid As New DataGrid, other As New Button
            grid.Size = New Size(500, 300)
            form.Controls.Add(grid) : form.Controls.Add(other)
            grid.DataSource = t
            form.Show()
            Dim page As Integer = grid.VisibleRowCount
            For Each c In {({Keys.Down}, 21, 1), ({Keys.Enter}, 20, 2), ({Keys.PageUp}, 20 - page, 1), ({Keys.PageDown}, 20 + page, 1),
                           ({Keys.Left, Keys.Left}, 20, 0), ({Keys.End, Keys.End}, 20, 2)}
                grid.CurrentCell = New DataGridCell(20, 1)
                Dim cell As New NumericBox
                grid.Controls.Add(cell)
                cell.box.Text = "12"
                cell.box.Focus()
                cell.box.SelectionStart = If(c.Item1(0) = Keys.End, 2, 0)
                For Each k As Keys In c.Item1 : Press(cell.box, k) : Next
                other.Focus()
                Assert.Equal(New DataGridCell(c.Item2, c.Item3), grid.CurrentCell)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub KeyEventsReachTheTextEditAndThePicker()
        Using form As New Form, text As New TextEdit, picker As New RSDateTimePicker
            form.Controls.Add(text) : form.Controls.Add(picker)
            form.Show()
            For Each box As Control In {text, picker}
                Dim log As String = ""
                AddHandler box.KeyDown, Sub(sender, e) log &= "D"
                AddHandler box.KeyUp, Sub(sender, e) log &= "U"
                Press(box, Keys.Right)
                Assert.Equal("DU", log)
            Next
        End Using
    End Sub
End Class
