Public Class TableDialogsTests
    ''' <summary>An order table with rows, as reading an XML file gives it (all text).</summary>
    Private Shared Function Orders() As DataSet
        Dim ds As New DataSet("shop")
        Dim order As DataTable = ds.Tables.Add("order")
        order.Columns.Add("customer")
        order.Columns.Add("total")
        order.Columns.Add("note")
        order.Rows.Add("Ann", "12", "a")
        order.Rows.Add("Bob", "7", "b")
        Return ds
    End Function

    <Fact>
    Public Sub NewTableIsCreatedUnderItsParentAfterANameThatIsTaken()
        Dim ds As DataSet = Orders()
        Using driver As New DialogDriver
            driver.On(Of frmNewTable)(Sub(f)
                                          DialogDriver.Find(Of TextBox)(f, "txbTblName").Text = "order"
                                          DialogDriver.Click(f, "btnOk")
                                      End Sub)
            driver.OnMessage()
            driver.On(Of frmNewTable)(Sub(f)
                                          Dim tree As TreeView = DialogDriver.Find(Of TreeView)(f, "TreeView1")
                                          tree.SelectedNode = tree.Nodes(0).Nodes(0)
                                          DialogDriver.Find(Of TextBox)(f, "txbTblName").Text = "line"
                                          DialogDriver.Click(f, "btnOk")
                                      End Sub)
            driver.On(Of frmTableDesign)(Sub(f)
                                             Dim fields As DataTable = DialogDriver.Find(Of DataGrid)(f, "DataGrid1").DataSource
                                             fields.Rows.Add("product")
                                             fields.Rows.Add("count", "Int32")
                                             DialogDriver.Click(f, "btnOk")
                                         End Sub)
            ' As XMLView's new-table button calls them.
            Dim oNewTblDlg As New frmNewTable
            oNewTblDlg.DBDataSet = ds
            oNewTblDlg.ShowDialog()
            Assert.True(oNewTblDlg.Result)
            Dim oTableDDlg As New frmTableDesign
            With oTableDDlg
                .bCreateTable = True
                .DBDataSet = ds
                .TableName = oNewTblDlg.tblName
                .Relation = oNewTblDlg.Relation
                .ShowDialog()
                Assert.True(.Updated)
            End With
            Assert.True(driver.Done)
        End Using
        Dim line As DataTable = ds.Tables("line")
        Assert.Equal(GetType(Integer), line.Columns("count").DataType)
        Assert.Equal(MappingType.Element, line.Columns("product").ColumnMapping)
        Assert.True(ds.Relations("order_line").Nested)
        line.Rows.Add("pen", 2, ds.Tables("order").Rows(1)("order_Id"))
        Assert.Equal("pen", ds.Tables("order").Rows(1).GetChildRows("order_line")(0)("product"))
    End Sub

    <Fact>
    Public Sub TableDesignChangesTypesNamesAndMappings()
        Dim ds As DataSet = Orders()
        Using driver As New DialogDriver
            driver.On(Of frmTableDesign)(Sub(f)
                                             Dim fields As DataTable = DialogDriver.Find(Of DataGrid)(f, "DataGrid1").DataSource
                                             fields.Rows(0)("Name") = "client"
                                             fields.Rows(1)("Type") = "Decimal"
                                             fields.Rows(1)("Mapping") = "Attribute"
                                             fields.Rows(2).Delete()
                                             DialogDriver.Click(f, "btnOk")
                                         End Sub)
            Dim oTableDDlg As New frmTableDesign
            oTableDDlg.TableName = "order"
            oTableDDlg.DBDataSet = ds
            oTableDDlg.ShowDialog()
            Assert.True(oTableDDlg.Updated)
        End Using
        Dim order As DataTable = ds.Tables("order")
        Assert.Equal(New String() {"client", "total"}, order.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray)
        Assert.Equal(GetType(Decimal), order.Columns("total").DataType)
        Assert.Equal(MappingType.Attribute, order.Columns("total").ColumnMapping)
        Assert.Equal(19D, order.Compute("Sum(total)", ""))
        Assert.Equal("Bob", order.Rows(1)("client"))
    End Sub

    <Fact>
    Public Sub RelationsDialogAddsAChildTable()
        Dim ds As DataSet = Orders()
        Using driver As New DialogDriver
            driver.On(Of frmRelations)(Sub(f)
                                           Dim tree As TreeView = DialogDriver.Find(Of TreeView)(f, "TreeView1")
                                           tree.SelectedNode = tree.Nodes(0).Nodes(0)
                                           tree.ContextMenu.MenuItems(1).PerformClick()
                                           Assert.Equal("line", tree.Nodes(0).Nodes(0).Nodes(0).Text)
                                           DialogDriver.Click(f, "btnOk")
                                       End Sub)
            driver.On(Of frmNewTable)(Sub(f)
                                          DialogDriver.Find(Of TextBox)(f, "txbTblName").Text = "line"
                                          DialogDriver.Click(f, "btnOk")
                                      End Sub)
            driver.On(Of frmTableDesign)(Sub(f)
                                             CType(DialogDriver.Find(Of DataGrid)(f, "DataGrid1").DataSource, DataTable).Rows.Add("product")
                                             DialogDriver.Click(f, "btnOk")
                                         End Sub)
            Dim rel As New frmRelations
            rel.DBDataSet = ds
            rel.ShowDialog()
            Assert.True(rel.Updated)
            Assert.True(driver.Done)
        End Using
        Assert.Equal("line", ds.Relations("order_line").ChildTable.TableName)
    End Sub
End Class
