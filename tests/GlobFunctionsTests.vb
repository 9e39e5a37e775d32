Public Class GlobFunctionsTests
    Private ReadOnly gf As New GlobFunctions

    <Fact>
    Public Sub FieldNamesKeepLettersAndDigitsOnly()
        Assert.Equal("Unit_price", gf.RightFieldName(" Unit price$ "))
        Assert.Equal(63, gf.RightFieldName(New String("a"c, 80)).Length)
    End Sub

    <Fact>
    Public Sub ColoursRoundTripAndHexFallsBackToNames()
        Assert.Equal(Color.LightGray.ToArgb, gf.StringToColor(gf.ColorToString(Color.LightGray)).ToArgb)
        Assert.Equal(Color.FromArgb(255, 16, 171).ToArgb, gf.StringToColor("FF10AB", True).ToArgb)
        Assert.Equal(Color.Lavender.ToArgb, gf.StringToColor("Lavender", True).ToArgb)
    End Sub

    <Fact>
    Public Sub GridTableNameIsMatchedToTheDataSet()
        Dim ds As New DataSet
        ds.Tables.Add("order")
        ds.Tables.Add("item")
        Assert.Equal("item", gf.RightGridTableName("NewDataSet.order.order_item", ds))
        Assert.Equal("order", gf.RightGridTableName("order", ds))
        Assert.Equal("other", gf.RightGridTableName("x.other", ds))
    End Sub

    <Fact>
    Public Sub ColumnTypesGetTheCodesTheExportsRead()
        Assert.True(gf.ColumnDataType("String") < 2)
        Assert.Equal(2, gf.ColumnDataType("DateTime"))
        Assert.Equal(5, gf.ColumnDataType("Boolean"))
        Assert.True(gf.ColumnDataType("Int32") > 5)
    End Sub
End Class
