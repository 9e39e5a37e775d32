' Shows a DataSet as an editable tree: a root node named after the DataSet, one node per entry of
' TopStrings (DOCTYPE, comment, CDATA or other kinds), then one node per row with a leaf per
' visible field and nested nodes for child rows. Each data node's Tag encodes its table, row
' position and column, and TagParts decodes it, so edit, delete, copy, paste and find all reach
' the DataSet through tags, then call FillTree to rebuild the tree and reselect a node by its tag.
' Leaves are edited inline in a floating text box, and rows in a separate dialog. SetMenuItems
' enables the Edit menu and its merged context-menu copy from the selection, TreeHasFocus and the
' clipboard state in ClipboardKind and CopyDataSet. Font choices and search options are read from
' and written to the glb* and Common.CFG settings.
Namespace FenlaRen
    Partial Public Class DBTreeView

        Public cSize As System.Drawing.Size
        Private MyDataSet As DataSet        'TreeView dataset
        ''' <summary>
        ''' Tag of the node that a double-click or CommitNodeEdit acts on; AfterSelect and
        ''' StartNodeEdit set it.
        ''' </summary>
        Private TargetNodeTag As String
        ''' <summary>
        ''' 0 when nothing has been copied, 1 after a field value is copied, 2 after a row is
        ''' copied; CanPaste and PasteXMLNode branch on it.
        ''' </summary>
        Private ClipboardKind As Integer
        ''' <summary>
        ''' Type name of the copied field's column; CanPaste needs it non-empty before a value may
        ''' be pasted.
        ''' </summary>
        Private ClipboardType As String
        ''' <summary>
        ''' Holds the copied row and its descendants; table 0, row 0 is always the copied row, which
        ''' PasteXMLNode relies on.
        ''' </summary>
        Private CopyDataSet As DataSet
        Private MouseButtonClicked As Integer
        Private ClipboardText As String
        Private ClipboardIndex As Integer
        ''' <summary>
        ''' Set on every change made here and mirrored into Common.Modified.
        ''' </summary>
        Public Modified As Boolean
        ''' <summary>
        ''' Kept by GotFocus and LostFocus; most Edit menu handlers do nothing while it is False.
        ''' </summary>
        Public TreeHasFocus As Boolean
        ''' <summary>
        ''' Each entry reads kind^1^name^2^value^3^ followed by optional DOCTYPE header text;
        ''' FillTree splits entries on these three markers.
        ''' </summary>
        Public TopStrings() As String
        ''' <summary>
        ''' One row per TopStrings entry. Column 0 holds the rebuilt markup. For a DOCTYPE, column 1
        ''' holds the header text and column 2 the internal subset.
        ''' </summary>
        Public TopStringsEdit(,) As String
        ''' <summary>
        ''' Tags of the field nodes whose values hold FindText, in the same format the tree uses, so
        ''' Find Next can match nodes by tag.
        ''' </summary>
        Public FindStrings() As String
        ''' <summary>The string that Find Next looks for, and whether its last run found it.</summary>
        Public FindText As String
        Public ResultFound As Boolean

        ' A row node's tag is cStartMark & table & cMiddleMark & row index, and cTable is the first 7
        ' characters of cStartMark. A field's tag is table^A!table^B!row^C!column^D!column name.
        Friend Const cStartMark As String = "^Table^"
        Friend Const cMiddleMark As String = "^Row^"
        Friend Const cTable As String = "^Table^"
        ' Tags of the DOCTYPE node's children; the text after ^D! is the editor's label.
        Private Const cDocStartMark As String = "^DocId^"
        Private Const cDocEndMark As String = "^D!DOCTYPE "
        Private Const cDocElementStart As String = "^DocSub^"
        Private Const cDocElementEnd As String = "^D!Internal subset"
        Private Const cDoc As String = "DOCTYPE"
        Private Const cAdd As String = "<!DOCTYPE "
        ' The XmlNodeType names that start the TopStrings entries.
        Private Const cDocType As String = "DocumentType"
        Private Const cComment As String = "Comment"
        Private Const cCData As String = "CDATA"
        Private Const cFind As String = Constants.mlTitleFind
        Private Const cReplace As String = Constants.mlTitleReplace
        ' FontClick's argument for the tree font; any other argument selects the text font.
        Private Const cTreeFont As String = "Tree"
        Private Const cBold As String = "BOLD"
        Private Const cItalic As String = "ITALIC"

        Public Sub New()
            MyBase.New()
            InitializeComponent()
            ' The tree's context menu gets copies of the Edit menu's items, with their handlers.
            menuEdit.MergeMenu(MenuItemEdit)
        End Sub

        ' The tree font is the saved setting glbTreeFont*, the text font glbFnt*.
        Private Property FontName() As String
            Get
                Return glbTreeFont
            End Get
            Set(ByVal Value As String)
                glbTreeFont = Value
            End Set
        End Property

        Private Property FontSize() As String
            Get
                Return glbTreeFontSize
            End Get
            Set(ByVal Value As String)
                glbTreeFontSize = Value
            End Set
        End Property

        Private Property FontStyle() As String
            Get
                Return glbTreeFontStyle
            End Get
            Set(ByVal Value As String)
                glbTreeFontStyle = Value
            End Set
        End Property

        Private Property XMLFont() As String
            Get
                Return glbFntNm
            End Get
            Set(ByVal Value As String)
                glbFntNm = Value
            End Set
        End Property

        Private Property XMLFontSize() As String
            Get
                Return glbFntSz
            End Get
            Set(ByVal Value As String)
                glbFntSz = Value
            End Set
        End Property

        Private Property XMLFontStyle() As String
            Get
                Return glbFntStl
            End Get
            Set(ByVal Value As String)
                glbFntStl = Value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the inner tree control.
        ''' </summary>
        Public Property TreeView() As TreeView
            Get
                Return Me.DBtrVw
            End Get
            Set(ByVal Value As TreeView)

            End Set
        End Property

        ''' <summary>
        ''' Assigning a DataSet rebuilds the tree. Assigning Nothing only stores it, and the
        ''' existing nodes stay.
        ''' </summary>
        Public Property DataSet() As DataSet
            Get
                Return MyDataSet
            End Get
            Set(ByVal Value As DataSet)
                MyDataSet = Value
                If Not Value Is Nothing Then
                    FillTree()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Rebuilds every node from MyDataSet and TopStrings, then reselects by tag. TargetNode
        ''' serves only for its Tag, because every old node is discarded by the clear. Without a
        ''' target, the root is selected.
        ''' </summary>
        Private Sub FillTree(Optional ByVal TargetNode As TreeNode = Nothing)
            Try
                Dim TargetNodeReplacement As TreeNode
                Dim TargetNodeTag As String

                'Set node Tag variable
                TargetNodeTag = ""
                Try
                    If Not (TargetNode Is Nothing) Then
                        ' The tag is read before the nodes are cleared, since it is the only way
                        ' to find the matching node in the new tree.
                        TargetNodeTag = TargetNode.Tag()
                    End If
                Catch eT As Exception
                    TargetNode = Nothing
                End Try

                ' Hiding the tree takes the focus from it, and LostFocus then clears TreeHasFocus,
                ' so the old value is saved here and the focus is given back at the end.
                Dim hadFocus As Boolean = TreeHasFocus
                DBtrVw.Visible = False
                ' HideXMLTree covers the tree's exact area while the nodes are rebuilt.
                Me.HideXMLTree.Size = DBtrVw.Size
                Me.HideXMLTree.Location = DBtrVw.Location
                Me.HideXMLTree.Visible = True
                Me.HideXMLTree.Refresh()

                'Clear Treeview
                DBtrVw.Nodes.Clear()
                'Add root node
                DBtrVw.Nodes.Add(New TreeNode(MyDataSet.DataSetName))

                'Build edit item list
                'Top-level standard nodes (PI, COMMENT, etc.)
                Try
                    ' If TopStrings is Nothing or an entry lacks a marker, the exception is caught
                    ' here. The top nodes after it are skipped, but the tables are still added.
                    ReDim TopStringsEdit(TopStrings.Length - 1, 3)
                    Dim ia, ix, iy, iz As Integer
                    Dim cPart As String
                    For ia = 0 To TopStrings.Length - 1
                        'Get node name and value
                        ix = InStr(TopStrings(ia), "^1^")
                        iy = InStr(TopStrings(ia), "^2^")
                        iz = InStr(TopStrings(ia), "^3^")
                        ' The value lies between ^2^ and ^3^. For "Comment^1^^2^ hi^3^", ix=8,
                        ' iy=11, iz=16, and cPart is "hi".
                        cPart = Trim(Mid(TopStrings(ia), iy + 3, iz - iy - 3))

                        'Correct contiguous line feeds
                        While InStr(cPart, vbLf) = 1 Or InStr(cPart, vbCr) = 1
                            Try
                                cPart = Mid(cPart, 2)
                            Catch eL As Exception
                            End Try
                        End While

                        ' The text before ^1^ is the node kind.
                        If Mid(TopStrings(ia), 1, ix - 1) = cDocType Then
                            'Tag and display node based on all three parts
                            Dim MyNewNode As New TreeNode(cDoc)
                            ' Top nodes are added before any row nodes and in TopStrings order, so
                            ' this one is child number ia of the root, which the lines below rely
                            ' on.
                            DBtrVw.Nodes(0).Nodes.Add(MyNewNode)

                            'DOCTYPE subheader
                            Dim cDocTmp As String
                            cDocTmp = Trim(Mid(TopStrings(ia), iz + 3))
                            If cDocTmp <> "" Then
                                MyNewNode = New TreeNode(cDocTmp)
                                ' For ia=0 and name "note", the tag is "^DocId^0^C!0^D!DOCTYPE
                                ' note". TagParts yields only empty parts for it, so an inline
                                ' edit of this node changes no data.
                                MyNewNode.Tag = cDocStartMark & CStr(ia) & "^C!" & CStr(ia) & _
                                    cDocEndMark & Mid(TopStrings(ia), ix + 3, iy - ix - 3)

                                DBtrVw.Nodes(0).Nodes(ia).Nodes.Add(MyNewNode)
                            End If

                            'Element Name
                            MyNewNode = New TreeNode(cPart)
                            ' The label names the internal subset and adds ": name" only when
                            ' there is no header node to show the name.
                            MyNewNode.Tag = cDocElementStart & CStr(ia) & "^C!" & CStr(ia) & _
                                cDocElementEnd & CStr(IIf(cDocTmp = "", ": " & Mid(TopStrings(ia), ix + 3, iy - ix - 3), ""))
                            DBtrVw.Nodes(0).Nodes(ia).Nodes.Add(MyNewNode)

                            'Edit string
                            TopStringsEdit(ia, 0) = cAdd & Mid(TopStrings(ia), ix + 3, iy - ix - 3) & _
                                CStr(IIf(cDocTmp <> "", " " & cDocTmp, "")) & " [" & cPart & "]>"
                            TopStringsEdit(ia, 1) = cDocTmp
                            TopStringsEdit(ia, 2) = cPart
                        Else
                            'Any other top node
                            Dim MyNewNode As New TreeNode(cPart)
                            ' This tag starts with the kind, not with ^Table^, and has no ^A!, so
                            ' TagParts returns empty parts for it and it is handled as neither a
                            ' row nor a field.
                            MyNewNode.Tag = Mid(TopStrings(ia), 1, ix - 1) & cStartMark & CStr(ia) & "^C!" & CStr(ia) & _
                                            "^D!" & Mid(TopStrings(ia), 1, ix - 1) & ": " & Mid(TopStrings(ia), ix + 3, iy - ix - 3)
                            DBtrVw.Nodes(0).Nodes.Add(MyNewNode)

                            'Node edit string
                            If Mid(TopStrings(ia), 1, ix - 1) = cComment Then
                                ' For "Comment^1^^2^ hi^3^", this gives "<!-- hi-->", because the
                                ' name part is empty.
                                TopStringsEdit(ia, 0) = "<!--" & Mid(TopStrings(ia), ix + 3, iy - ix - 3) & " " & cPart & "-->"
                            ElseIf Mid(TopStrings(ia), 1, ix - 1) = cCData Then
                                TopStringsEdit(ia, 0) = "<![" & Mid(TopStrings(ia), ix + 3, iy - ix - 3) & " [" & cPart & "]]>"
                            Else
                                ' Any kind other than comment or CDATA is written as a processing
                                ' instruction. For "X^1^xml^2^version=1.0^3^", this gives "<?xml
                                ' version=1.0?>".
                                TopStringsEdit(ia, 0) = "<?" & Mid(TopStrings(ia), ix + 3, iy - ix - 3) & " " & cPart & "?>"
                            End If
                        End If
                    Next ia
                Catch exT As Exception
                End Try

                Dim dtable As DataTable
                For Each dtable In MyDataSet.Tables
                    ' Only tables with no parent relation start here. Nested tables are reached
                    ' through AddChild, so each child row appears under its parent row and not at
                    ' the top.
                    If dtable.ParentRelations.Count = 0 Then
                        'This kicks off addition of each top-level row, which loops through the rows
                        'Then the tables with this table as their parent, which kicks off that loop,
                        'which will in turn call itself with a different child table, etc. etc.
                        AddNodes(dtable, DBtrVw.Nodes(0))
                    End If
                Next

                'Expand all nodes
                DBtrVw.ExpandAll()

                If Not TargetNode Is Nothing Then
                    TargetNodeReplacement = DBtrVw.Nodes(0)
                    Try
                        ' Walks the nodes in display order until one carries the saved tag. If
                        ' none does, the walk reaches Nothing, the exception is caught, and no
                        ' node is selected here.
                        While TargetNodeReplacement.Tag <> TargetNodeTag
                            TargetNodeReplacement = TargetNodeReplacement.NextVisibleNode
                        End While
                        DBtrVw.SelectedNode = TargetNodeReplacement
                    Catch exx As Exception
                    End Try

                Else
                    DBtrVw.SelectedNode = DBtrVw.Nodes(0)
                End If

                Me.HideXMLTree.Visible = False
                DBtrVw.Visible = True
                If hadFocus Then DBtrVw.Focus()

            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Adds a node for each row of a top-level table under tNode, with its field leaves and,
        ''' through AddChild, its descendants. intRow counts the row's position in dtable.Rows.
        ''' </summary>
        Private Sub AddNodes(ByVal dtable As DataTable, _
                ByVal tNode As TreeNode)

            'Add this table's rows
            Dim dRow As DataRow
            Dim intRow As Integer
            intRow = 0
            For Each dRow In dtable.Rows
                Dim MyNewNode As New TreeNode(dtable.TableName)
                ' Row 3 of table "book" gets the tag "^Table^book^Row^3", which TagParts splits
                ' back into "book" and "3".
                MyNewNode.Tag = cStartMark & dtable.TableName & cMiddleMark & CStr(intRow)
                tNode.Nodes.Add(MyNewNode)
                Dim intColumn As Integer
                For intColumn = 0 To dtable.Columns.Count - 1
                    ' Hidden columns get no leaf, but intColumn still counts them, so the column
                    ' index in a tag is always the table's own column index.
                    If dRow.Table.Columns(intColumn).ColumnMapping <> MappingType.Hidden Then
                        Dim MyFieldNode As New TreeNode(dRow(intColumn).ToString)
                        ' A top-level field tag repeats the table name before ^A! and after it,
                        ' for example "book^A!book^B!3^C!2^D!title".
                        MyFieldNode.Tag = dRow.Table.TableName & "^A!" & dRow.Table.TableName & "^B!" & _
                            CStr(intRow) & "^C!" & CStr(intColumn) & "^D!" & dRow.Table.Columns(intColumn).ColumnName
                        MyNewNode.Nodes.Add(MyFieldNode)
                    End If
                Next intColumn

                AddChild(dtable, dRow, MyNewNode)
                intRow = intRow + 1
            Next
        End Sub

        'Add child row nodes to the specified node
        Private Sub AddChild(ByVal dtable As DataTable, _
                            ByVal Rows As DataRow, _
                            ByVal tNode As TreeNode)

            ' Adds, for each child relation of dtable, a node for each child row of Rows under
            ' tNode, and then recurses so that grandchildren nest under them. Any exception stops
            ' the rest of this level quietly.
            Try
                Dim drC As DataRow
                Dim n, col As Integer
                Dim dRelation As DataRelation
                For Each dRelation In dtable.ChildRelations
                    'Get child rows for this row
                    Dim ChildRowsArr() As DataRow = Rows.GetChildRows(dRelation)
                    For Each drC In ChildRowsArr
                        ' GetChildRows does not give a row's position, so the row is looked up by
                        ' reference in the child table. n becomes its index in ChildTable.Rows,
                        ' which keeps tags valid for TagParts and DataSet lookups.
                        n = 0
                        For Each dRowchild As DataRow In dRelation.ChildTable.Rows
                            If (drC Is dRowchild) Then
                                Exit For
                            End If
                            n = n + 1
                        Next
                        Dim MyNewNode As New TreeNode(dRelation.ChildTable.TableName)
                        MyNewNode.Tag = cStartMark & dRelation.ChildTable.TableName & cMiddleMark & CStr(n)
                        tNode.Nodes.Add(MyNewNode)

                        For col = 0 To drC.ItemArray.Length - 1
                            If drC.Table.Columns(col).ColumnMapping <> MappingType.Hidden Then
                                Dim MyFieldNode As New TreeNode(drC(col).ToString)
                                ' A child field tag starts with the relation's text, and the table
                                ' name follows ^A!. TagParts uses only the part after ^A!, so the
                                ' row is found the same way as in top-level tags.
                                MyFieldNode.Tag = dRelation.ToString & "^A!" & dRelation.ChildTable.TableName & _
                                    "^B!" & CStr(n) & "^C!" & CStr(col) & "^D!" & dRelation.ChildTable.Columns(col).ColumnName
                                MyNewNode.Nodes.Add(MyFieldNode)
                            End If

                        Next col
                        ' Recursion follows the child table's own relations to any depth.
                        AddChild(dRelation.ChildTable, drC, MyNewNode)
                    Next

                Next

            Catch ex As Exception
            End Try

        End Sub

        Private Sub DBtrVw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DBtrVw.KeyDown
            'Enter to edit selected node, Delete to delete it
            If e.KeyCode = Keys.Enter Then
                Try
                    ' A leaf opens the inline editor, and a row node opens the row dialog.
                    StartNodeEdit(DBtrVw.SelectedNode)
                Catch exE As Exception
                End Try
            ElseIf e.KeyCode = Keys.Delete Then
                DeleteXMLNode(DBtrVw.SelectedNode)
            End If
        End Sub

        ''' <summary>
        ''' Copies the descendants of drC into CopyDataSet, whose table for dtable is dtableCopy.
        ''' Each child table is cloned on first use, and the recursion follows every child relation.
        ''' </summary>
        Private Sub CopyChildRows(ByVal dtable As DataTable, _
            ByVal drC As DataRow, ByVal dtableCopy As DataTable)
            Dim dTableChild As DataTable
            Dim dRelation As DataRelation
            Dim r() As DataRow
            Dim c As DataRow
            Dim i As Integer

            Try
                For Each dRelation In dtable.ChildRelations
                    r = drC.GetChildRows(dRelation)
                    For i = 0 To r.GetUpperBound(0)
                        'Check for existing target table
                        If Not CopyDataSet.Tables.Contains(r(i).Table.TableName) Then
                            dTableChild = r(i).Table.Clone
                            CopyDataSet.Tables.Add(dTableChild)
                            ' The copied relation links the parent copy and the child clone
                            ' through the column named after the parent table plus "_Id", which
                            ' both tables are expected to have.
                            Dim DRel As New DataRelation(dRelation.RelationName, dtableCopy.Columns(dtableCopy.TableName & "_Id"), _
                                dTableChild.Columns(dtableCopy.TableName & "_Id"))
                            CopyDataSet.Relations.Add(DRel)
                        End If
                        'Copy over source row fields
                        c = CopyDataSet.Tables(r(i).Table.TableName).NewRow()
                        ' Copies values by column position, which matches because the target table
                        ' is a clone of the source's schema.
                        For j As Integer = 0 To r(i).Table.Columns.Count - 1
                            c(j) = r(i)(j)
                        Next
                        CopyDataSet.Tables(r(i).Table.TableName).Rows.Add(c)
                        'Call this procedure recursively for child rows
                        CopyChildRows(r(i).Table, r(i), CopyDataSet.Tables(r(i).Table.TableName))
                    Next
                Next
            Catch ex As Exception
            End Try

        End Sub

        'Add child rows of the specified row to the dataset
        Private Sub PasteChildRows(ByVal dtable As DataTable, _
            ByVal drC As DataRow, ByVal drCP As DataRow)
            Dim dTableChild As DataTable
            Dim xtable As DataTable
            Dim dRelation As DataRelation
            Dim r() As DataRow
            Dim c As DataRow
            Dim i As Integer

            Try
                ' Copies the descendants of drC (a row in CopyDataSet) into MyDataSet under the
                ' new parent row drCP. The parent key column takes drCP's key, so each copied
                ' child attaches to the pasted row and not to the original.
                For Each dRelation In dtable.ChildRelations
                    r = drC.GetChildRows(dRelation)
                    For i = 0 To r.GetUpperBound(0)
                        xtable = r(i).Table
                        ' A child table missing from MyDataSet is added as an empty clone before
                        ' rows are put into it.
                        If Not MyDataSet.Tables.Contains(xtable.TableName) Then
                            dTableChild = xtable.Clone
                            MyDataSet.Tables.Add(dTableChild)
                        End If
                        c = MyDataSet.Tables(xtable.TableName).NewRow()
                        'Copy over all row column values
                        For j As Integer = 0 To xtable.Columns.Count - 1
                            ' The column named after the parent table plus "_Id" links to the
                            ' parent, and it gets the new parent's key.
                            If xtable.Columns(j).ColumnName = dtable.TableName & "_Id" Then
                                c(j) = CStr(drCP(dtable.TableName & "_Id"))
                            ElseIf xtable.Columns(j).ColumnName = xtable.TableName & "_Id" Then
                                ' The new row's own key keeps the next number that NewRow gave it.
                            Else
                                c(j) = r(i)(j)
                            End If
                        Next
                        MyDataSet.Tables(xtable.TableName).Rows.Add(c)
                        'Call this procedure recursively for child rows
                        PasteChildRows(xtable, r(i), c)
                    Next
                Next
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Returns True when the inline editor opens for a leaf. A row node opens frmTreeRowEdit
        ''' instead. Other non-leaf nodes such as the root or DOCTYPE do nothing. Both cases return
        ''' False, as does any exception, for example when eNode is Nothing.
        ''' </summary>
        Public Function StartNodeEdit(ByVal eNode As TreeNode) As Boolean
            Try
                Dim TextBoxHeight As Integer
                Dim TextBoxWidth As Integer

                ' GetNodeCount(True) counts all descendants, so only nodes with no children are
                ' edited inline.
                If eNode.GetNodeCount(True) = 0 Then
                    'Leaf node - edit inline
                    TargetNodeTag = eNode.Tag

                    TextBoxLabel.Visible = True

                    ' The box starts 10 pixels wider than the node's text.
                    TextBoxWidth = eNode.Bounds.Width + 10

                    TextBoxHeight = 50

                    With TreeTextBox
                        'Left
                        If eNode.Bounds.Left + (eNode.Bounds.Width * 2) + 10 > Me.Width Then
                            If eNode.Bounds.Left + eNode.Bounds.Width + 10 > Me.Width Then
                                .Left = eNode.Bounds.Left
                                TextBoxWidth = Me.Width - .Left
                            Else
                                .Left = eNode.Bounds.Left + (Me.Width - TextBoxWidth - eNode.Bounds.Left)
                            End If
                        Else
                            .Left = eNode.Bounds.Left + eNode.Bounds.Width
                        End If

                        ' A 100-pixel minimum applies after the horizontal placement, so the box
                        ' may reach past the control's right edge.
                        If TextBoxWidth < 100 Then
                            TextBoxWidth = 100
                        End If

                        ' Multi-line values get one text line per line feed plus one. Two line
                        ' feeds with a node height of 16 give (16+2)*3=54 pixels. Any height under
                        ' 50 is raised to 50.
                        If InStr(eNode.Text, vbLf) > 0 Then
                            Dim lineCount As Integer = 1
                            Dim strSubp As String = eNode.Text

                            While InStr(strSubp, vbLf) > 0
                                strSubp = Mid(strSubp, InStr(strSubp, vbLf) + 1)
                                lineCount = lineCount + 1
                            End While

                            TextBoxHeight = (eNode.Bounds.Height + 2) * lineCount
                            If TextBoxHeight < 50 Then
                                TextBoxHeight = 50
                            End If

                        End If

                        'Top
                        .Top = eNode.Bounds.Bottom + eNode.Bounds.Height - 3

                        ' The label sits just under the node, and the text box below it.
                        TextBoxLabel.Top = eNode.Bounds.Bottom - 4

                        ' When the box would pass the bottom, it moves up by its own height if
                        ' that fits above the node. Otherwise it shrinks to the space left below.
                        If eNode.Bounds.Bottom + TextBoxHeight - 4 > Me.Height Then
                            If TextBoxHeight < eNode.Bounds.Bottom Then
                                .Top = .Top - TextBoxHeight
                                TextBoxLabel.Top = TextBoxLabel.Top - TextBoxHeight
                            Else
                                TextBoxHeight = Me.Height - eNode.Bounds.Bottom - 5
                                .Top = .Top - 5
                                TextBoxLabel.Top = TextBoxLabel.Top - 5
                            End If
                        End If

                        .Width = TextBoxWidth
                        .Height = TextBoxHeight

                        .Text = eNode.Text
                        TextBoxLabel.Left = .Left
                        TextBoxLabel.Height = eNode.Bounds.Height + 2
                        TextBoxLabel.Width = .Width
                        ' The label shows the tag text after ^D!, which is the column name for a
                        ' field or the label written by FillTree for a top node.
                        TextBoxLabel.Text = Mid(CStr(eNode.Tag), InStr(CStr(eNode.Tag), "^D!") + 3)
                        ' Keeps the label and box from moving above the tree's top edge.
                        If TextBoxLabel.Top < DBtrVw.Top Then
                            TextBoxLabel.Top = DBtrVw.Top
                            .Top = DBtrVw.Top + TextBoxLabel.Height
                        End If
                        .Visible = True
                        .Show()
                        .Focus()
                    End With
                    StartNodeEdit = True
                Else 'Non-leaf node
                    ' Only row nodes open the dialog. Other non-leaf nodes are ignored.
                    If Mid(CStr(eNode.Tag), 1, 7) = cTable Then
                        Dim frmRowEdit As New frmTreeRowEdit
                        With frmRowEdit
                            ' The dialog is widened to this control's width when the control is
                            ' wider.
                            .Width = IIf(Me.Width < .Width, .Width, Me.Width)
                            .eNode = eNode
                            .DBDataSet = MyDataSet
                            .ShowDialog()

                            'Are there any pending changes in the table node edit form?
                            Modified = .Modified
                            Common.Modified = .Modified
                            ' The tree is rebuilt only when the dialog reports changes, and the
                            ' edited row is reselected by its tag.
                            If .Modified Then FillTree(eNode)
                            .Dispose()
                        End With
                    End If
                End If

            Catch ex As Exception
                StartNodeEdit = False
            End Try
        End Function

        Private Sub DBtrVw_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DBtrVw.MouseDown
            'Which button did we click?
            MouseButtonClicked = e.Button
        End Sub

        Private Sub DBtrVw_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DBtrVw.DoubleClick
            'Selected node defined? Put up edit textbox if so
            Try
                ' Edits only the node whose tag AfterSelect recorded, and only while no inline
                ' edit is open.
                If TargetNodeTag = DBtrVw.SelectedNode.Tag And (TreeTextBox.Visible = False) Then
                    StartNodeEdit(DBtrVw.SelectedNode)
                End If
            Catch ex As Exception
            End Try
        End Sub

        Private Sub TreeTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeTextBox.KeyDown
            'Esc hides the editor
            If e.KeyCode = Keys.Escape Then
                TreeTextBox.Visible = False
                TextBoxLabel.Visible = False
            ElseIf e.KeyCode = Keys.Enter And Not e.Shift Then
                ' Enter keeps the value; Shift+Enter starts a new line in it
                e.SuppressKeyPress = True
                ' Suppressing the key stops the multiline box from adding a line break before the
                ' value is written.
                CommitNodeEdit()
            End If

        End Sub

        Private Sub MenuItemEdit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemEdit.Popup
            ' Both menus are enabled by the same rules, so the context menu matches the Edit menu.
            SetMenuItems(MenuItemEdit)
        End Sub

        Private Sub EditMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEdit.Popup
            SetMenuItems(menuEdit)
        End Sub

        Private Sub MenuEditEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditEdit.Click
            If TreeHasFocus Then
                StartNodeEdit(DBtrVw.SelectedNode)
            End If
        End Sub

        Private Sub MenuEditInsert1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditInsert1.Click
            ' This handler does not check TreeHasFocus. CanPaste inside PasteXMLNode still decides
            ' whether anything is pasted.
            PasteXMLNode(DBtrVw.SelectedNode)
        End Sub

        Private Sub MenuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEditCut.Click
            If TreeHasFocus Then
                ' Copy runs first, because the delete removes the row that the copy reads.
                CopyXMLNode(DBtrVw.SelectedNode)
                DeleteXMLNode(DBtrVw.SelectedNode)
            End If
        End Sub

        Private Sub MenuEditCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditCopy.Click
            If TreeHasFocus Then
                CopyXMLNode(DBtrVw.SelectedNode)
            End If
        End Sub

        Private Sub MenuEditPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditPaste.Click
            'Paste from node menu
            If TreeHasFocus Then
                PasteXMLNode(DBtrVw.SelectedNode)
            End If
        End Sub

        Private Sub MenuEditDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditDelete.Click
            If TreeHasFocus Then
                DeleteXMLNode(DBtrVw.SelectedNode)
            End If
        End Sub

        Private Sub MenuEditFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditFind.Click
            If TreeHasFocus Then
                FindClick(cFind)
            End If
        End Sub

        Private Sub MenuEditReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditReplace.Click
            If TreeHasFocus Then
                FindClick(cReplace)
            End If
        End Sub

        ''' <summary>
        ''' The dialog's title tells it to act as Find or Replace. A positive result runs Find Next
        ''' through its menu item, so the same handler does the search.
        ''' </summary>
        Public Sub FindClick(ByVal title As String)
            Dim FindForm As New frmFind
            FindForm.Text = title
            FindForm.ShowDialog()
            If FindForm.Result Then
                MenuEditFindNext.PerformClick()
            End If
            FindForm.Dispose()
        End Sub

        ''' <summary>
        ''' Adds to FindStrings the tags of every visible field of drC's descendants that holds
        ''' FindText. Positions and tag text are built as AddChild builds them, so the tags match
        ''' tree nodes exactly.
        ''' </summary>
        Private Sub FindInChildRows(ByVal dtable As DataTable, _
            ByVal drC As DataRow)
            Dim dRowchild As DataRow
            Dim dRelation As DataRelation
            Dim r() As DataRow
            Dim i, n As Integer
            Dim ix As Integer

            Try
                For Each dRelation In dtable.ChildRelations
                    r = drC.GetChildRows(dRelation)
                    For Each dRowchild In r
                        ' Finds the child row's position by reference, as AddChild does, so the
                        ' row index in the tag matches.
                        n = 0
                        For Each drCh As DataRow In dRelation.ChildTable.Rows
                            If (drCh Is dRowchild) Then
                                Exit For
                            End If
                            n = n + 1
                        Next
                        For i = 0 To dRowchild.ItemArray.Length - 1
                            If dRowchild.Table.Columns(i).ColumnMapping <> MappingType.Hidden Then
                                ix = InStr(1, dRowchild(i).ToString, FindText, FindCompare)
                                If ix > 0 Then
                                    ResultFound = True
                                    ' Grows the array by one. On an empty array, GetUpperBound is
                                    ' -1, so the first match lands at index 0.
                                    ReDim Preserve FindStrings(FindStrings.GetUpperBound(0) + 1)
                                    FindStrings(FindStrings.GetUpperBound(0)) = dRelation.ToString & _
                                        "^A!" & dRelation.ChildTable.TableName & _
                                        "^B!" & CStr(n) & "^C!" & CStr(i) & _
                                        "^D!" & dRelation.ChildTable.Columns(i).ColumnName
                                End If
                            End If
                        Next i
                        ' Recursion searches grandchildren after this row's own fields.
                        FindInChildRows(dRelation.ChildTable, dRowchild)
                    Next
                Next
            Catch ex As Exception
            End Try

        End Sub


        Private Sub MenuEditFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditFont.Click
            ' The chosen font applies to the tree. The text font is chosen through FontClick with
            ' any other argument.
            DBtrVw.Font = FontClick(cTreeFont)
        End Sub

#Region "Treeview and textbox events"

        Private Sub TreeView_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DBtrVw.GotFocus
            'TreeView got focus
            TreeHasFocus = True
        End Sub

        Private Sub TreeView_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DBtrVw.LostFocus
            'TreeView lost focus
            TreeHasFocus = False
        End Sub

        ''' <summary>
        ''' A row node (tag starting with ^Table^ and holding ^Row^) accepts only a copied row. Any
        ''' other node with a non-empty tag accepts only a copied field value of known type. An
        ''' empty tag never has ^Row^, so it accepts nothing.
        ''' </summary>
        Public Function CanPaste(ByVal currNode As TreeNode) As Boolean
            Dim indx As Integer
            If ClipboardKind = 0 Then
                CanPaste = False
            ElseIf Mid(CStr(currNode.Tag), 1, 7) = cTable Or currNode.Tag = "" Then
                indx = InStr(CStr(currNode.Tag), cMiddleMark)
                If indx > 0 Then
                    CanPaste = ClipboardKind = 2
                Else
                    CanPaste = False
                End If
            Else
                CanPaste = (ClipboardKind = 1 And ClipboardType <> "")
            End If
        End Function

#End Region

        ''' <summary>
        ''' Returns the total number of rows across all tables as text. Any exception, for example a
        ''' Nothing DataSet, gives "".
        ''' </summary>
        Public Function DataSetRecordsCount(ByVal xmlds As DataSet) As String
            Try
                Dim mytable As DataTable
                Dim rowsCount As Integer = 0
                For Each mytable In xmlds.Tables
                    rowsCount = rowsCount + mytable.Rows.Count
                Next
                DataSetRecordsCount = CStr(rowsCount)
            Catch ex As Exception
                DataSetRecordsCount = ""
            End Try
        End Function

        ''' <summary>
        ''' Keeps each separator 2 pixels left of its status label after the panel resizes.
        ''' </summary>
        Private Sub BottomPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles BottomPanel.Resize
            Seprtr1.Left = lblRows.Left - 2
            Seprtr2.Left = lblRow.Left - 2
            Seprtr3.Left = lblField.Left - 2
        End Sub

        ''' <summary>
        ''' Shows the font dialog seeded from the saved settings, writes the result back to them,
        ''' and returns the font. The dialog result is not checked, so after Cancel the seeded font
        ''' is written back. An exception returns Nothing.
        ''' </summary>
        Public Function FontClick(Optional ByVal TagName As String = "") As Drawing.Font
            Try
                With dlgFont
                    ' cTreeFont selects the tree font settings. Any other tag selects the text font
                    ' settings.
                    If TagName = cTreeFont Then
                        ' Sizes are stored as whole numbers. CInt rounds half to even, so 10.5 is
                        ' saved as 10.
                        .Font = New Font(FontName, CInt(FontSize), FontValue(FontStyle))
                        .ShowDialog()
                        FontName = .Font.Name
                        ' The style is stored as FontStyle text such as "Bold, Italic", which
                        ' FontValue reads back.
                        FontStyle = .Font.Style.ToString
                        FontSize = CStr(CInt(.Font.Size))
                    Else
                        .Font = New Font(XMLFont, CInt(XMLFontSize), FontValue(XMLFontStyle))
                        .ShowDialog()
                        XMLFont = .Font.Name
                        XMLFontStyle = .Font.Style.ToString
                        XMLFontSize = CStr(CInt(.Font.Size))
                    End If

                    Return .Font
                End With
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Matches BOLD and ITALIC anywhere in the text, ignoring case. "Bold, Italic" gives both,
        ''' and "Underline" gives Regular, because other styles are not read.
        ''' </summary>
        Public Shared Function FontValue(ByVal StyleText As String) As System.Drawing.FontStyle
            If InStr(UCase(StyleText), cBold) > 0 And InStr(UCase(StyleText), cItalic) > 0 Then
                Return System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic
            ElseIf InStr(UCase(StyleText), cItalic) > 0 Then
                Return System.Drawing.FontStyle.Italic
            ElseIf InStr(UCase(StyleText), cBold) > 0 Then
                Return System.Drawing.FontStyle.Bold
            Else
                Return System.Drawing.FontStyle.Regular
            End If

        End Function


        ''' <summary>
        ''' Splits a row tag or a field tag into table, row index, column index and column name; the
        ''' parts that a tag does not have are "". Row indexes are positions in the table's Rows.
        ''' </summary>
        Private Function TagParts(ByVal tag As String) As String()
            ' Tags without ^Table^ at the start or ^A!, such as the root's or top nodes' tags,
            ' return four empty parts. Callers use that to ignore them.
            Dim parts() As String = {"", "", "", ""}
            If Mid(tag, 1, 7) = cTable Then
                Dim m As Integer = InStr(tag, cMiddleMark)
                ' For "^Table^book^Row^3", m=12, so parts(0)=Mid(tag, 8, 4)="book" and
                ' parts(1)="3".
                parts(0) = Mid(tag, Len(cStartMark) + 1, m - Len(cStartMark) - 1)
                parts(1) = Mid(tag, m + Len(cMiddleMark))
            ElseIf InStr(tag, "^A!") > 0 Then
                Dim a As Integer = InStr(tag, "^A!"), b As Integer = InStr(tag, "^B!")
                Dim c As Integer = InStr(tag, "^C!"), d As Integer = InStr(tag, "^D!")
                ' For "r^A!book^B!3^C!2^D!title", the parts are "book", "3", "2" and "title". Any
                ' text before ^A! is ignored.
                parts(0) = Mid(tag, a + 3, b - a - 3)
                parts(1) = Mid(tag, b + 3, c - b - 3)
                parts(2) = Mid(tag, c + 3, d - c - 3)
                parts(3) = Mid(tag, d + 3)
            End If
            Return parts
        End Function

        Private Sub DBtrVw_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles DBtrVw.AfterSelect
            ' The selected node is the one a double-click edits; the status shows its table, field and row.
            TargetNodeTag = CStr(e.Node.Tag)
            ' Row nodes give a table and row but an empty field. Fields give all three. Other
            ' nodes leave all labels empty.
            Dim parts() As String = TagParts(TargetNodeTag)
            lblTable.Text = "Table: " & parts(0)
            lblField.Text = "Field: " & parts(3)
            ' The row is shown counting from 1, so index "3" displays as "Row: 4".
            lblRow.Text = "Row: " & IIf(parts(1) = "", "", Val(parts(1)) + 1)
        End Sub

        ''' <summary>
        ''' Writes the inline editor's text into the DataSet field that the edited node shows, and
        ''' hides the editor. A value that the column's type refuses leaves the field and the editor as
        ''' they are.
        ''' </summary>
        Private Sub CommitNodeEdit()
            ' The parts come from the tag recorded when the edit started, not from the current
            ' selection.
            Dim parts() As String = TagParts(TargetNodeTag)
            Try
                ' Only field tags have a column name. Editing a top node or DOCTYPE node just
                ' closes the editor.
                If parts(3) <> "" Then
                    ' The DataSet is written first. If the column's type rejects the text, the
                    ' exception skips the tree update and the hiding below, so the editor stays
                    ' open.
                    MyDataSet.Tables(parts(0)).Rows(CInt(parts(1)))(CInt(parts(2))) = TreeTextBox.Text
                    DBtrVw.SelectedNode.Text = TreeTextBox.Text
                    Modified = True
                    Common.Modified = True
                End If
                TreeTextBox.Visible = False
                TextBoxLabel.Visible = False
                DBtrVw.Focus()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Deletes the row of a row node, with its child rows, and rebuilds the tree with the parent
        ''' node selected. Other nodes are left as they are.
        ''' </summary>
        Public Sub DeleteXMLNode(ByVal node As TreeNode)
            Try
                Dim parts() As String = TagParts(CStr(node.Tag))
                ' Only row nodes are deleted. Fields and other nodes leave this method untouched.
                If Mid(CStr(node.Tag), 1, 7) <> cTable Then Exit Sub
                MyDataSet.Tables(parts(0)).Rows(CInt(parts(1))).Delete()
                ' Accepting the deletion takes the rows out, so the indexes in the tags stay positions.
                MyDataSet.AcceptChanges()
                Modified = True
                Common.Modified = True
                ' The tree is rebuilt with the parent selected by its tag, because the deleted
                ' node's own tag may now name a different row.
                FillTree(node.Parent)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Copies a row node's row and all its child rows into CopyDataSet (clipboard kind 2), or a
        ''' field's value and column type (kind 1).
        ''' </summary>
        Public Sub CopyXMLNode(ByVal node As TreeNode)
            Try
                Dim parts() As String = TagParts(CStr(node.Tag))
                ' Nodes with no table part, such as the root or top nodes, copy nothing and leave
                ' the clipboard as it was.
                If parts(0) = "" Then Exit Sub
                Dim source As DataTable = MyDataSet.Tables(parts(0))
                Dim row As DataRow = source.Rows(CInt(parts(1)))
                If parts(3) = "" Then
                    ' A row copy replaces the whole previous copy set, and its table becomes table
                    ' 0.
                    CopyDataSet = New DataSet
                    Dim copy As DataTable = source.Clone
                    CopyDataSet.Tables.Add(copy)
                    ' ImportRow keeps the row's values, including its key, which CopyChildRows
                    ' needs to find the copied parent.
                    copy.ImportRow(row)
                    CopyChildRows(source, row, copy)
                    ClipboardKind = 2
                Else
                    ' The value copied is the node's displayed text.
                    ClipboardText = node.Text
                    ClipboardType = source.Columns(CInt(parts(2))).DataType.Name
                    ClipboardKind = 1
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Pastes the copied row with its child rows before or after a row node of the same table, as
        ''' frmPasteMsg asks, or the copied value into a field node. The pasted rows get new keys, and
        ''' the tree is rebuilt.
        ''' </summary>
        Public Sub PasteXMLNode(ByVal node As TreeNode)
            Try
                ' CanPaste decides first, so a row is pasted only onto a row node and a value only
                ' onto a non-row node.
                If Not CanPaste(node) Then Exit Sub
                Dim parts() As String = TagParts(CStr(node.Tag))
                Dim target As DataTable = MyDataSet.Tables(parts(0))
                Dim row As DataRow = target.Rows(CInt(parts(1)))
                If ClipboardKind = 1 Then
                    ' A value paste writes to the column in the tag. If the node is not a field,
                    ' the lookup above fails and nothing changes.
                    row(CInt(parts(2))) = ClipboardText
                Else
                    Dim source As DataRow = CopyDataSet.Tables(0).Rows(0)
                    ' A copied row is pasted only next to a row of the same table.
                    If source.Table.TableName <> target.TableName Then Exit Sub
                    Dim ask As New frmPasteMsg
                    ask.ShowDialog()
                    ' Result 1 pastes before the target and 2 after it. Any other result cancels.
                    If ask.Result <> 1 And ask.Result <> 2 Then Exit Sub
                    Dim pasted As DataRow = target.NewRow()
                    ' The row's own key keeps the number NewRow gave it; its parent keys are the
                    ' target row's, so the copy becomes the target's sibling.
                    For Each col As DataColumn In target.Columns
                        ' Auto-increment columns keep the value NewRow gave them, and every other
                        ' column takes the copied value by name.
                        If Not col.AutoIncrement Then pasted(col) = source(col.ColumnName)
                    Next
                    For Each rel As DataRelation In target.ParentRelations
                        For Each col As DataColumn In rel.ChildColumns
                            ' Each parent key column takes the target row's value, so the copy
                            ' joins the same parent.
                            pasted(col) = row(col)
                        Next
                    Next
                    ' For target row 3, result 1 inserts at 3 and result 2 at 4. After an insert
                    ' before, tag row 3 names the pasted row, so the rebuild below selects the
                    ' copy.
                    target.Rows.InsertAt(pasted, CInt(parts(1)) + ask.Result - 1)
                    ' Descendants come from CopyDataSet and attach under the new row's key.
                    PasteChildRows(source.Table, source, pasted)
                End If
                Modified = True
                Common.Modified = True
                ' The tree is rebuilt and the node with the target's old tag is selected.
                FillTree(node)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Enables the Edit menu's items (or their copies in the context menu), in the order
        ''' InitializeComponent gives them, for the selected node while the tree has the focus.
        ''' </summary>
        Public Sub SetMenuItems(ByVal menu As Menu)
            ' isRow and isField stay False when nothing is selected.
            Dim node As TreeNode = DBtrVw.SelectedNode
            Dim isRow, isField, hasData As Boolean
            If Not node Is Nothing Then
                isRow = Mid(CStr(node.Tag), 1, 7) = cTable
                isField = TagParts(CStr(node.Tag))(3) <> ""
            End If
            hasData = TreeHasFocus And Not MyDataSet Is Nothing
            With menu.MenuItems
                ' Items 2 and 7 are never changed here. Each other item needs the tree to have the
                ' focus.
                .Item(0).Enabled = TreeHasFocus And (isRow Or isField)
                .Item(1).Enabled = TreeHasFocus And isRow And CanPaste(node)
                .Item(3).Enabled = TreeHasFocus And isRow
                .Item(4).Enabled = TreeHasFocus And (isRow Or isField)
                ' And binds tighter than AndAlso, so CanPaste runs only once the focus and a row
                ' or field are confirmed.
                .Item(5).Enabled = TreeHasFocus And (isRow Or isField) AndAlso CanPaste(node)
                .Item(6).Enabled = TreeHasFocus And isRow
                ' The last three items need only focus and a loaded DataSet. Item 9 also needs a
                ' non-empty search string.
                .Item(8).Enabled = hasData
                .Item(9).Enabled = hasData And Common.CFG.sFind <> ""
                .Item(10).Enabled = hasData
            End With
        End Sub

        ''' <summary>
        ''' Find Next: selects the next field node after the selected one (before it when searching
        ''' up, going round at the end) whose value holds Common.CFG.sFind. After a confirmed Replace
        ''' that value is replaced; after Replace All every match is, and the tree is rebuilt.
        ''' </summary>
        Private Sub MenuEditFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditFindNext.Click
            ' Each run rebuilds the full list of matches from the DataSet, so edits made since the
            ' last run are taken into account.
            FindText = Common.CFG.sFind
            ResultFound = False
            If FindText = "" Or MyDataSet Is Nothing Then Exit Sub
            ' An empty array lets FindInChildRows grow it from its upper bound of -1.
            FindStrings = New String() {}
            For Each dtable As DataTable In MyDataSet.Tables
                ' The search starts from top-level tables and reaches nested rows through
                ' FindInChildRows, in the same order the tree is built.
                If dtable.ParentRelations.Count = 0 Then
                    For r As Integer = 0 To dtable.Rows.Count - 1
                        For c As Integer = 0 To dtable.Columns.Count - 1
                            If dtable.Columns(c).ColumnMapping <> MappingType.Hidden AndAlso _
                                    InStr(1, dtable.Rows(r)(c).ToString, FindText, FindCompare) > 0 Then
                                ResultFound = True
                                ' Grows the array by one so the new tag lands in the last slot.
                                ReDim Preserve FindStrings(FindStrings.Length)
                                FindStrings(FindStrings.Length - 1) = dtable.TableName & "^A!" & dtable.TableName & _
                                    "^B!" & CStr(r) & "^C!" & CStr(c) & "^D!" & dtable.Columns(c).ColumnName
                            End If
                        Next
                        ' Child rows are searched after each top-level row's own fields.
                        FindInChildRows(dtable, dtable.Rows(r))
                    Next
                End If
            Next
            If Not ResultFound Then Exit Sub
            ' Replace All rewrites every match, then rebuilds the tree and reselects the current
            ' node by tag.
            If Common.CFG.nCurItem = SearchReplace.wfAll Then
                For Each tag As String In FindStrings
                    ReplaceInField(tag)
                Next
                FillTree(DBtrVw.SelectedNode)
                Exit Sub
            End If
            Dim nodes As New ArrayList
            ListNodes(DBtrVw.Nodes, nodes)
            ' Nodes are listed in display order. With no selection, start is -1, so the search
            ' begins at the first node.
            Dim start As Integer = nodes.IndexOf(DBtrVw.SelectedNode)
            For k As Integer = 1 To nodes.Count
                ' Adding twice the count keeps the left operand non-negative, since Mod keeps the
                ' dividend's sign. With 10 nodes and start 9 going down, k=1 gives (9+1+20) Mod 10
                ' = 0. Going up from 0 gives 9.
                Dim node As TreeNode = nodes((start + IIf(Common.CFG.bUp, -k, k) + nodes.Count * 2) Mod nodes.Count)
                ' Only nodes whose tag exactly equals a match tag qualify, which limits results to
                ' field leaves.
                If Array.IndexOf(FindStrings, CStr(node.Tag)) >= 0 Then
                    DBtrVw.SelectedNode = node
                    ' A single Replace changes only the found field. ReplaceInField then resets
                    ' the mode, so the next Find Next only finds.
                    If Common.CFG.nCurItem = SearchReplace.wfOne Then node.Text = ReplaceInField(CStr(node.Tag))
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Match case compares exactly, and otherwise the comparison ignores case.
        ''' </summary>
        Private ReadOnly Property FindCompare() As CompareMethod
            Get
                Return IIf(Common.CFG.bMatchCase, CompareMethod.Binary, CompareMethod.Text)
            End Get
        End Property

        ''' <summary>
        ''' Replaces FindText with Common.CFG.sReplace in the field that a tag names, returns the new
        ''' value, and leaves the next F3 a plain find.
        ''' </summary>
        Private Function ReplaceInField(ByVal tag As String) As String
            ' Looks up the field by the tag's table, row and column, as CommitNodeEdit does.
            Dim parts() As String = TagParts(tag)
            Dim row As DataRow = MyDataSet.Tables(parts(0)).Rows(CInt(parts(1)))
            ' Replaces every occurrence in this one field, starting at the first character, with
            ' the same case rule the search used.
            row(CInt(parts(2))) = Replace(row(CInt(parts(2))).ToString, FindText, Common.CFG.sReplace, 1, -1, FindCompare)
            Modified = True
            Common.Modified = True
            ' Switches the mode back to a plain find after each replacement.
            Common.CFG.nCurItem = SearchReplace.wfFind
            Return row(CInt(parts(2))).ToString
        End Function

        ''' <summary>
        ''' Adds every node depth-first, each parent before its children, which matches display
        ''' order once the tree is expanded.
        ''' </summary>
        Private Sub ListNodes(ByVal nodes As TreeNodeCollection, ByVal list As ArrayList)
            For Each node As TreeNode In nodes
                list.Add(node)
                ListNodes(node.Nodes, list)
            Next
        End Sub

    End Class
End Namespace
