Public Class GridPrintTests
    <Fact>
    Public Sub GridPrintsTheShownRowsOnPagesAgainForEachJob()
        Dim ds As New DataSet("shop")
        Dim item As DataTable = ds.Tables.Add("item")
        item.Columns.Add("product")
        item.Columns.Add("count", GetType(Integer))
        For i As Integer = 1 To 100
            item.Rows.Add("p" & i, i)
        Next
        Using form As New Form, DGXML As New DataGrid
            DGXML.Dock = DockStyle.Fill
            form.Controls.Add(DGXML)
            form.Show()
            DGXML.DataSource = ds
            DGXML.NavigateTo(0, "item")
            CType(CType(DGXML.BindingContext(DGXML.DataSource, DGXML.DataMember), CurrencyManager).List, DataView).RowFilter = "count > 40"

            ' As the grid page's print button would: the grid of the shown rows on PrintDocument1.
            Dim grid As New Grid(DGXML)
            Assert.Equal(60, grid.Rows)
            Assert.Equal("p41", grid(0, 0).Text)
            Assert.Equal("count", grid(1).Text)
            ' After the print copy, the grid shows the table again as before.
            DGXML.NavigateBack()
            DGXML.NavigateTo(0, "item")
            Dim PrintDocument1 As New PrintDocument
            Dim preview As New PreviewPrintController
            PrintDocument1.PrintController = preview
            Dim printer As New DataGridPrint(PrintDocument1, grid)
            AddHandler PrintDocument1.PrintPage, Sub(sender, e) e.HasMorePages = printer.Print(e.Graphics)
            PrintDocument1.Print()
            Dim pages As Integer = preview.GetPreviewPageInfo.Length
            Assert.InRange(pages, 2, 60)
            Assert.Equal(pages, printer.PageCounter)
            PrintDocument1.Print()
            Assert.Equal(pages, preview.GetPreviewPageInfo.Length)
            ' A landscape page is lower, so it holds fewer rows.
            PrintDocument1.DefaultPageSettings.Landscape = True
            PrintDocument1.Print()
            Assert.True(preview.GetPreviewPageInfo.Length > pages)
        End Using
    End Sub

    Private Shared Function Items(ByVal rows As Integer) As DataSet
        Dim ds As New DataSet("shop")
        Dim item As DataTable = ds.Tables.Add("item")
        item.Columns.Add("product")
        item.Columns.Add("count", GetType(Integer))
        For i As Integer = 1 To rows
            item.Rows.Add("p" & i, i)
        Next
        Return ds
    End Function

    <Fact>
    Public Sub GridTakesHeadersAndAStyleFromTablesOfNoRowOrOneOrANewColumn()
        For Each rows As Integer In {0, 1}
            Dim ds As DataSet = Items(rows)
            Using form As New Form, DGXML As New DataGrid
                form.Controls.Add(DGXML)
                form.Show()
                DGXML.SetDataBinding(ds, "item")
                Dim grid As New Grid(DGXML)
                Assert.Equal("count", grid(1).Text)
                ' With no row the headers stand at the origin, with one at its first cell.
                Assert.Equal(If(rows = 0, 0, grid(0).Width), grid(1).Location.X)
                ' A column added after a print (table design) is printed too.
                ds.Tables(0).Columns.Add("note")
                grid = New Grid(DGXML)
                Assert.Equal(3, grid.Columns)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub TitleHeaderAndRowsStartWhereAsked()
        Using form As New Form, DGXML As New DataGrid, page As New Bitmap(850, 1100)
            form.Controls.Add(DGXML)
            form.Show()
            DGXML.SetDataBinding(Items(3), "item")
            Dim grid As New Grid(DGXML)
            grid.HeaderBackColor = Color.Red
            grid.BackColor = Color.Blue
            grid.CaptionBackColor = Color.Lime
            Dim width As Integer = grid(0).Width + grid(1).Width
            Using g As Graphics = Graphics.FromImage(page)
                ' Left to right from X 200: header and rows there, not at the 100 margin.
                Call New DataGridPrint(New PrintDocument, grid).Print(g, 200, 150)
                Assert.Equal(Color.Red.ToArgb, page.GetPixel(200 + width - 5, 155).ToArgb)
                Assert.Equal(Color.Blue.ToArgb, page.GetPixel(200 + width - 5, 150 + grid(0).Height + 5).ToArgb)
                ' Right to left, the title ends at the right margin (850 - 100) as the table does.
                Dim printer As New DataGridPrint(New PrintDocument, grid, True)
                printer.PrintTitle = True
                printer.Title = "Items"
                printer.Print(g)
                Assert.Equal(Color.Lime.ToArgb, page.GetPixel(750 - width + 5, 105).ToArgb)
            End Using
        End Using
    End Sub
End Class
