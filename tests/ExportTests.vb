''' <summary>
''' The grid's export (frmConvert) as XMLView opens it: the data set and the grid's view set,
''' a format picked in the list, then the file the user picks in the save dialog.
''' </summary>
Public Class ExportTests
    Private Const OrdersXml As String = "<orders><order><id>1</id><customer>Ann ""A"" &amp; Co</customer>" &
        "<item><name>Widget</name><qty>2</qty></item><item><name>Gadget</name><qty>5</qty></item></order>" &
        "<order><id>2</id><customer>Bob</customer><item><name>Bolt</name><qty>9</qty></item></order></orders>"

    Friend Shared Function Orders() As DataSet
        Dim ds As New DataSet
        ds.DataSetName = "orders.xml"
        ds.ReadXml(New StringReader(OrdersXml))
        Return ds
    End Function

    ''' <summary>Picks list item n (toolConvert n+1) and accepts the save dialog on file.ext.</summary>
    Friend Shared Function Export(ByVal ds As DataSet, ByVal n As Integer) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "RenmeVexExport") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir & "Temp")
        glbPath = dir
        Dim f As New frmConvert
        f.DBDataSet = ds
        f.DBView = ds.Tables(0).DefaultView
        f.ListView1.Items(n).Selected = True
        f.Show()
        f.dlgSave.FileName = dir & "out." & f.ListView1.Items(n).Tag
        If File.Exists(f.dlgSave.FileName) Then File.Delete(f.dlgSave.FileName)
        GetType(FileDialog).GetMethod("OnFileOk", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.dlgSave, {New ComponentModel.CancelEventArgs})
        f.Dispose()
        Return f.dlgSave.FileName
    End Function

    <Fact>
    Public Sub TextPutsChildRowsBelowTheirParentOneTabIn()
        Dim lines() As String = File.ReadAllLines(Export(Orders(), 0))
        Assert.Equal("id" & vbTab & "customer" & vbTab & "name" & vbTab & "qty", lines(0))
        Assert.StartsWith("1" & vbTab & "Ann ""A"" & Co", lines(1))
        Assert.Equal(vbTab & "Widget" & vbTab & "2", lines(2))
        Assert.Equal(vbTab & "Gadget" & vbTab & "5", lines(3))
        Assert.StartsWith("2" & vbTab & "Bob", lines(4))
    End Sub

    <Fact>
    Public Sub CsvIndentsChildRowsByAnEmptyField()
        Dim lines() As String = File.ReadAllLines(Export(Orders(), 1))
        Assert.Equal(",Bolt,9", lines(5))
    End Sub

    <Fact>
    Public Sub HtmlWritesEachRowAsATableRow()
        Dim html As String = File.ReadAllText(Export(Orders(), 2))
        Assert.Contains("<TR><TD></TD><TD>Widget</TD><TD>2</TD></TR>", html)
        Assert.Contains("<TD>Ann &quot;A&quot; & Co</TD>", html)
        Assert.Contains("charset=utf-8", html)
        Assert.EndsWith("</TABLE></BODY></HTML>", html.TrimEnd())
    End Sub

    <Fact>
    Public Sub JsonParsesBackWithTheChildRowsInsideTheirParent()
        Dim ds As DataSet = Orders()
        ds.Tables("order").Rows(1)("customer") = "Bob\Co" & vbCrLf & "Ltd"
        Dim json As Object = New Web.Script.Serialization.JavaScriptSerializer().DeserializeObject(File.ReadAllText(Export(ds, 8)))
        Dim order As Object = json("orders")("order")
        Assert.Equal("Ann ""A"" & Co", order(0)("customer"))
        Assert.Equal("Bob\Co" & vbCrLf & "Ltd", order(1)("customer"))
        Assert.Equal("Gadget", order(0)("item")(1)("name"))
        Assert.Equal("9", order(1)("item")(0)("qty"))
    End Sub

    <Fact>
    Public Sub JsonOfADataSetWithNoRowsHasEmptyArrays()
        Dim ds As DataSet = Orders()
        ds.Tables("item").Clear()
        ds.Tables("order").Clear()
        Dim json As Object = New Web.Script.Serialization.JavaScriptSerializer().DeserializeObject(File.ReadAllText(Export(ds, 8)))
        Assert.Empty(json("orders")("order"))
    End Sub

    <Fact>
    Public Sub WordIsAPackageWhoseDocumentHoldsTheRows()
        Using zip As New Compression.ZipArchive(File.OpenRead(Export(Orders(), 7)))
            Dim doc As New Xml.XmlDocument
            doc.Load(zip.GetEntry("word/document.xml").Open())
            Dim ns As New Xml.XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("w", "http://schemas.openxmlformats.org/wordprocessingml/2006/main")
            Dim texts As New List(Of String)
            For Each t As Xml.XmlNode In doc.SelectNodes("//w:p[w:r/w:t='Widget' or w:r/w:t='1']/w:r/w:t", ns)
                texts.Add(t.InnerText)
            Next
            Assert.Equal({"1", "Ann ""A"" & Co", "Widget", "2"}, texts)
            Assert.NotNull(zip.GetEntry("[Content_Types].xml"))
        End Using
    End Sub

    <Fact>
    Public Sub ExcelReadsBackWithNumbersAsNumbers()
        Dim cells As New List(Of String)
        Using fs As FileStream = File.OpenRead(Export(Orders(), 4))
            Dim sheet As NPOI.SS.UserModel.ISheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
            For r As Integer = 0 To sheet.LastRowNum
                Dim row As NPOI.SS.UserModel.IRow = sheet.GetRow(r)
                If row IsNot Nothing Then cells.Add(row.GetCell(0).ToString)
                If row IsNot Nothing AndAlso cells.Last = "Gadget" Then Assert.Equal(5.0, row.GetCell(1).NumericCellValue)
            Next
        End Using
        Assert.Equal({"id", "1", "Widget", "Gadget", "2", "Bolt"}, cells)
    End Sub

    <Fact>
    Public Sub PdfIsADocumentWhosePageHoldsTheRows()
        Dim pdf As String = Export(Orders(), 6)
        Assert.StartsWith("%PDF-", File.ReadAllText(pdf))
        Dim doc As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(pdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
        Dim content As String = Text.Encoding.ASCII.GetString(doc.Pages(0).Contents.Elements.GetDictionary(0).Stream.UnfilteredValue)
        Assert.Contains("(Widget)", content)
        Assert.Contains("(Bolt)", content)
    End Sub
End Class
