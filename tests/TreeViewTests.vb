Imports System.IO

''' <summary>The Tree page: DBTreeView with its Edit menu and its dialogs, fed as XMLView.PopulateTabs feeds it.</summary>
Public Class TreeViewTests
    Private Const Shop As String = "<shop><customer><name>Ann</name><city>Oslo</city><order><item>Tea</item></order></customer>" & _
        "<customer><name>Bob</name><city>Rome</city></customer></shop>"

    Private Shared Function NewTree() As DBTreeView
        Dim tree As New DBTreeView
        tree.TopStrings = New String() {"XmlDeclaration^1^xml^2^version=""1.0""^3^", "Comment^1^^2^ prices ^3^"}
        Dim ds As New DataSet
        ds.ReadXml(New StringReader(Shop))
        tree.DataSet = ds
        Dim host As New Form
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
                                       If test(f) Then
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
End Class
