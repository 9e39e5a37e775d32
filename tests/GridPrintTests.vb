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
            DGXML.DataMember = "item"
            CType(CType(DGXML.BindingContext(ds, "item"), CurrencyManager).List, DataView).RowFilter = "count > 40"

            ' As the grid page's print button would: the grid of the shown rows on PrintDocument1.
            Dim grid As New Grid(DGXML)
            Assert.Equal(60, grid.Rows)
            Assert.Equal("p41", grid(0, 0).Text)
            Assert.Equal("count", grid(1).Text)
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
        End Using
    End Sub
End Class
