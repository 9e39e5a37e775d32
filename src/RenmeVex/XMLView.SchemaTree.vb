' Shows a compiled XML Schema as a tree, lets the user inspect, edit and delete its objects, and
' tracks edits made in the data grid. ReadXMLSchemaAttributeList adds nodes for an object's
' annotation, any-attribute and content particle. Each node's Tag holds its schema object, and
' child items are handed back to ReadXMLSchema. Selecting a node or pressing Enter on it gives
' that Tag to the shared frmPrprty window, and changes made there are compiled and written into
' rchTextBox on the next selection. Around each recompile, validation or deletion,
' SchemaScreen(True) covers the tree with HidetvSchema and SchemaScreen(False) uncovers it, so
' those calls must come in pairs.
#Region "Imports"
Imports System.Xml.Schema
Imports System.IO
Imports PDFExport.PDFExport
Imports System.Xml
Imports RenmeVex.FileOps
Imports System.EventArgs
Imports System.text
Imports System.Data.OleDb
Imports System.Enum
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports System.IO.File
Imports System.Xml.Serialization
#End Region

Namespace RenmeVex
Partial Public Class XMLView
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Label that SchemaScreen places over tvSchema, at the tree's own size and location, while the
    ''' schema is being rebuilt or validated.
    ''' </summary>
    Friend WithEvents HidetvSchema As System.Windows.Forms.Label
    Friend WithEvents DGXML As System.Windows.Forms.DataGrid
    Friend WithEvents rchTextBox As RSRichTextBox
    Friend WithEvents lblSchmLine As System.Windows.Forms.Label
    Friend WithEvents btnHideStructureTree As System.Windows.Forms.PictureBox
    Friend WithEvents btnSchmCut As System.Windows.Forms.PictureBox
    Friend WithEvents btnSchmCopy As System.Windows.Forms.PictureBox
    Friend WithEvents btnSchmPaste As System.Windows.Forms.PictureBox
    Friend WithEvents btnTblDesign As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrintGrid As System.Windows.Forms.PictureBox
    Friend WithEvents btnFilter As System.Windows.Forms.PictureBox
    Friend WithEvents btnFontGrid As System.Windows.Forms.PictureBox
    Friend WithEvents btnConvert As System.Windows.Forms.PictureBox
    Friend WithEvents btnDropdn As System.Windows.Forms.PictureBox
    Friend WithEvents btnRship As System.Windows.Forms.PictureBox
    Friend WithEvents btnBetterView As System.Windows.Forms.PictureBox

#End Region

#Region "Variables"
    Public WithEvents XMLTrVw As DBTreeView
    Friend WithEvents tvSchema As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Only the value 1 lets selection and Enter refresh the schema and open the property window;
    ''' any value above 1 blocks DeleteFromStructure.
    ''' </summary>
    Dim SchemaMode As Integer
    ''' <summary>
    ''' LastCellRow, LastCellColumn and LastCellValue hold the grid cell, and its value, seen on
    ''' the last ChangeViewImages call.
    ''' </summary>
    Dim LastCellRow As Integer
    Dim LastCellColumn As Integer
    Dim LastCellValue As String
    ''' <summary>
    ''' Set to True when ChangeViewImages detects a grid edit; nothing shown here clears it.
    ''' </summary>
    Dim XMLMode As Boolean
    Public NameSpaceName As String
    ''' <summary>
    ''' Type names passed to frmPrprty.RewriteDataTypes each time the property window is opened from
    ''' the tree.
    ''' </summary>
    Dim arrDataTypes As String()
    ''' <summary>
    ''' Button from the last MouseDown on tvSchema. It is kept because the MouseUp handler receives
    ''' plain EventArgs, which carry no button.
    ''' </summary>
    Dim MouseButton As Integer
    ''' <summary>
    ''' Set by tvSchema_Click and cleared by btnTblDesign_Click. DeleteFromStructure
    ''' needs it to be set.
    ''' </summary>
    Dim SchemaTreeClicked As Boolean
    ''' <summary>
    ''' One property window shared by every node. tvSchema_KeyDown replaces it when it has been
    ''' disposed or when it throws on being given a new object.
    ''' </summary>
    Dim frmPrprty As New frmProperties

    ''' <summary>
    ''' When a table is bound, this picks between the two filter images in ChangeViewImages.
    ''' </summary>
    Public bFiltered As Boolean

#End Region

    ''' <summary>
    ''' Reads members late-bound, so parentXsdObject can be any schema object with an Annotation
    ''' member. If that read fails, the outer Try ends the method before any node is added, and a
    ''' later failure keeps the nodes added so far.
    ''' </summary>
    Private Sub ReadXMLSchemaAttributeList(ByVal parentXsdObject As Object, ByVal parentNode As TreeNode)
        Try
            Dim ParentAnnotation, Annotation As XmlSchemaAnnotation
            ParentAnnotation = parentXsdObject.Annotation
            If Not ParentAnnotation Is Nothing Then
                ReadXMLSchema(ParentAnnotation, parentNode, "")
            End If

            ' AnyAttribute exists only on some schema types. On other types the late-bound read
            ' throws and is ignored, and the particle is still read.
            Try
                Dim AnyAttribute As XmlSchemaAnyAttribute
                AnyAttribute = parentXsdObject.AnyAttribute
                If Not AnyAttribute Is Nothing Then
                    ReadXMLSchema(AnyAttribute, parentNode, "")
                End If
            Catch ee As Exception
            End Try

            Dim Parentsequence As XmlSchemaSequence = Nothing
            Dim Parentchoice As XmlSchemaChoice = Nothing
            Dim parentall As XmlSchemaAll = Nothing
            Dim ParentgroupRef As XmlSchemaGroupRef = Nothing
            ' Particle is read into four typed variables in turn, and each assignment succeeds
            ' only when the runtime type matches. At most one of them is set, and a missing
            ' Particle member or a Nothing particle leaves all four Nothing.
            Try
                Parentsequence = parentXsdObject.Particle
            Catch ey As Exception
            End Try
            Try
                Parentchoice = parentXsdObject.Particle
            Catch ex As Exception
            End Try
            Try
                parentall = parentXsdObject.Particle
            Catch ez As Exception
            End Try

            Try
                ParentgroupRef = parentXsdObject.Particle
            Catch ee As Exception
            End Try

            ' Branches are tried in the order sequence, choice, all, group reference. Each
            ' compositor gets a node with image 4 and its annotation first, then its items in
            ' schema order.
            If Not Parentsequence Is Nothing Then
                Dim parentSequencenode As New TreeNode("Sequence")
                parentSequencenode.Tag = Parentsequence
                parentSequencenode.ImageIndex = 4
                parentSequencenode.SelectedImageIndex = 4
                parentNode.Nodes.Add(parentSequencenode)

                Annotation = Parentsequence.Annotation
                If Not Annotation Is Nothing Then
                    ReadXMLSchema(Annotation, parentSequencenode, "")
                End If

                For Each item As XmlSchemaObject In Parentsequence.Items
                    ' A group reference gets its own node (the Documentation image) and shows
                    ' only its annotation. Every other item is passed on to ReadXMLSchema.
                    If InStr(item.GetType.ToString, "XmlSchemaGroupRef") > 0 Then
                        Dim parentGroupREFnode As New TreeNode("GroupRef")
                        parentGroupREFnode.Tag = item
                        parentGroupREFnode.ImageIndex = ImageType.Documentation
                        parentGroupREFnode.SelectedImageIndex = ImageType.Documentation
                        parentSequencenode.Nodes.Add(parentGroupREFnode)

                        Annotation = CObj(item).Annotation
                        If Not Annotation Is Nothing Then
                            ReadXMLSchema(Annotation, parentGroupREFnode, "")
                        End If

                    Else
                        ReadXMLSchema(item, parentSequencenode, "")
                    End If
                Next
            Else

                ' Choice repeats the sequence handling: group references inside it are again shown
                ' only through their annotation.
                If Not Parentchoice Is Nothing Then
                    Dim parentChoicenode As New TreeNode("Choice")
                    parentChoicenode.Tag = Parentchoice
                    parentChoicenode.ImageIndex = 4
                    parentChoicenode.SelectedImageIndex = 4
                    parentNode.Nodes.Add(parentChoicenode)

                    Annotation = Parentchoice.Annotation
                    If Not Annotation Is Nothing Then
                        ReadXMLSchema(Annotation, parentChoicenode, "")
                    End If

                    For Each item As XmlSchemaObject In Parentchoice.Items

                        If InStr(item.GetType.ToString, "XmlSchemaGroupRef") > 0 Then

                            Dim parentGroupREFnode As New TreeNode("GroupRef")
                            parentGroupREFnode.Tag = item
                            parentGroupREFnode.ImageIndex = ImageType.Documentation
                            parentGroupREFnode.SelectedImageIndex = ImageType.Documentation
                            parentChoicenode.Nodes.Add(parentGroupREFnode)

                            Annotation = CObj(item).Annotation
                            If Not Annotation Is Nothing Then
                                ReadXMLSchema(Annotation, parentGroupREFnode, "")
                            End If
                        Else

                            ReadXMLSchema(item, parentChoicenode, "")

                        End If
                    Next
                Else
                    ' Items of an all group go straight to ReadXMLSchema, with no group-reference
                    ' check.
                    If Not parentall Is Nothing Then
                        Dim parentallnode As New TreeNode("All")
                        parentallnode.Tag = parentall
                        parentallnode.ImageIndex = 4
                        parentallnode.SelectedImageIndex = 4
                        parentNode.Nodes.Add(parentallnode)
                        Annotation = parentall.Annotation
                        If Not Annotation Is Nothing Then
                            ReadXMLSchema(Annotation, parentallnode, "")
                        End If
                        For Each item As XmlSchemaObject In parentall.Items
                            ReadXMLSchema(item, parentallnode, "")
                        Next

                    Else

                        ' A group reference that is the whole content gets a GroupRef node with
                        ' its annotation; the referenced group's particles are not expanded here.
                        If Not ParentgroupRef Is Nothing Then
                            Dim parentGroupREFnode As New TreeNode("GroupRef")
                            parentGroupREFnode.Tag = ParentgroupRef
                            parentGroupREFnode.ImageIndex = ImageType.Documentation
                            parentGroupREFnode.SelectedImageIndex = ImageType.Documentation
                            parentNode.Nodes.Add(parentGroupREFnode)

                            Annotation = CObj(ParentgroupRef).Annotation
                            If Not Annotation Is Nothing Then
                                ReadXMLSchema(Annotation, parentGroupREFnode, "")
                            End If
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Exit Sub
    End Sub

#Region "Schemas"

    Private Sub tvSchema_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSchema.AfterSelect
        Dim o As XmlSchemaObject
        ' Set on every selection, whatever SchemaMode is.
        bSelectChanged = True
        ' In SchemaMode 1, each selection gives the cut, copy and paste buttons their gifCut,
        ' gifCopy and gifPaste images.
        If SchemaMode = 1 Then
            btnSchmCut.Image = AppImages.StringImage(AppImages.gifCut)
            btnSchmCopy.Image = AppImages.StringImage(AppImages.gifCopy)
            btnSchmPaste.Image = AppImages.StringImage(AppImages.gifPaste)
            ' Pending edits from the property window are written back before the new selection is
            ' shown. The schema is recompiled, with errors going to ValidationCallbackOne, and its
            ' text is put in the editor. The flag is cleared even when compiling or writing fails,
            ' so a failed change is not retried on the next selection.
            If frmPrprty.SchemaChanged Then
                Try
                    myCachedSchema.Compile(AddressOf ValidationCallbackOne)
                    Dim writer As New StringWriter
                    myCachedSchema.Write(writer)
                    rchTextBox.Text = writer.ToString

                    rchTextBox.Refresh()
                Catch
                End Try
                frmPrprty.SchemaChanged = False
                ' The cover label hides the tree while ValidateXML runs and is removed afterwards.
                ' Both calls do nothing once the tree has been closed with btnHideStructureTree.
                SchemaScreen()
                ValidateXML(False)
                SchemaScreen(False)
            End If
        End If
        Try
            o = tvSchema.SelectedNode.Tag
            Dim TagName As String = Strings.Replace(o.GetType.ToString, "System.Xml.Schema.", "")
            ' Status text is the object's LineNumber plus one and its type name without the
            ' namespace. An XmlSchemaElement with LineNumber 4 gives "Ln 5  Element", while
            ' LineNumber 0 keeps the prefix and gives "Ln 1  XmlSchemaElement". No selection or a
            ' node without a Tag throws, and the label stays unchanged.
            lblSchmLine.Text = "Ln " & o.LineNumber + 1 & "  " & IIf(o.LineNumber = 0, TagName, Strings.Replace(TagName, "XmlSchema", ""))

        Catch en As Exception
        End Try
    End Sub

    Private Sub tvSchema_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvSchema.KeyDown
        Dim o As XmlSchemaObject
        ' Enter in SchemaMode 1 points the property window at the selected node's schema object
        ' and prepares its type combo.
        If e.KeyCode = Keys.Enter And SchemaMode = 1 Then
            Try
                Try
                    o = tvSchema.SelectedNode.Tag
                Catch wx As Exception
                    Exit Sub
                End Try
                ' A node without a Tag skips the window but still gets focus back below.
                If Not o Is Nothing Then
                    ' A window closed with its X is disposed, and assigning to its grid need not
                    ' throw (under Mono it does not), so it is replaced here.
                    If frmPrprty.IsDisposed Then frmPrprty = New frmProperties
                    Try
                        frmPrprty.PrprtGrid.SelectedObject = o
                    Catch en As Exception
                        frmPrprty = New frmProperties
                        frmPrprty.PrprtGrid.SelectedObject = o
                    End Try
                    ' Prefix and type list are passed on each opening, so the combo can be
                    ' searched for the prefixed type name.
                    frmPrprty.NameSpaceName = NameSpaceName
                    frmPrprty.RewriteDataTypes(arrDataTypes)
                    If Not frmPrprty.Visible Then frmPrprty.Show() Else frmPrprty.Focus()
                    frmPrprty.Label1.Text = tvSchema.SelectedNode.Text & " - " & Strings.Replace(o.GetType.ToString, "System.Xml.Schema.", "")
                    ' The type combo starts hidden and is shown only when one of the three
                    ' type-name properties below can be read.
                    frmPrprty.cbTypes.Visible = False
                    frmPrprty.Label2.Enabled = False

                    Dim i As Integer
                    Dim ItemStr As String
                    ' The object is probed late-bound for SchemaTypeName, then BaseTypeName, then
                    ' ItemTypeName. A missing member throws into the next Catch, and TypeNameIndex
                    ' records which one succeeded as 0, 1 or 2.
                    Try
                        frmPrprty.TypeNameIndex = 0
                        ' InStr returning 1 means the qualified name begins with the XML Schema
                        ' namespace URI. Only those built-in types are rewritten with the prefix;
                        ' other names keep their own namespace text.
                        If InStr(frmPrprty.PrprtGrid.SelectedObject.SchemaTypeName.ToString, "http://www.w3.org/2001/XMLSchema") = 1 Then
                            ItemStr = Strings.Replace(frmPrprty.PrprtGrid.SelectedObject.SchemaTypeName.ToString, "http://www.w3.org/2001/XMLSchema", NameSpaceName)
                        Else
                            ItemStr = frmPrprty.PrprtGrid.SelectedObject.SchemaTypeName.ToString
                        End If

                        Try
                            Dim bEnableDataTypeCombo As Boolean
                            bEnableDataTypeCombo = True
                            Try
                                Dim simpleType As XmlSchemaSimpleType = Nothing
                                Dim complexType As XmlSchemaComplexType = Nothing
                                Try
                                    simpleType = frmPrprty.PrprtGrid.SelectedObject.SchemaType

                                Catch ltt As Exception

                                End Try
                                Try
                                    complexType = frmPrprty.PrprtGrid.SelectedObject.SchemaType
                                Catch abt As Exception

                                End Try
                                ' An inline SchemaType keeps the combo hidden. Each typed
                                ' assignment succeeds only for its own kind, and when SchemaType
                                ' cannot be read at all both stay Nothing and the combo is shown.
                                bEnableDataTypeCombo = (simpleType Is Nothing And complexType Is Nothing)

                            Catch pty As Exception

                            End Try
                            If bEnableDataTypeCombo Then
                                frmPrprty.cbTypes.Visible = True
                                frmPrprty.Label2.Enabled = True
                                ' FindStringExact returns -1 when the name is not in the list,
                                ' which clears the selection and leaves PrevDataType Nothing.
                                i = frmPrprty.cbTypes.FindStringExact(ItemStr)
                                frmPrprty.cbTypes.SelectedIndex = i
                                frmPrprty.PrevDataType = frmPrprty.cbTypes.SelectedItem
                            End If
                        Catch so As Exception

                        End Try
                    Catch sd As Exception
                        Try
                            If InStr(frmPrprty.PrprtGrid.SelectedObject.BaseTypeName.ToString, "http://www.w3.org/2001/XMLSchema") = 1 Then
                                ItemStr = Strings.Replace(frmPrprty.PrprtGrid.SelectedObject.BaseTypeName.ToString, "http://www.w3.org/2001/XMLSchema", NameSpaceName)
                            Else
                                ItemStr = frmPrprty.PrprtGrid.SelectedObject.BaseTypeName.ToString
                            End If

                            ' Objects with BaseTypeName, such as restrictions and extensions, show
                            ' their base type, with the same prefix rewriting.
                            frmPrprty.TypeNameIndex = 1
                            Try
                                frmPrprty.cbTypes.Visible = True
                                frmPrprty.Label2.Enabled = True
                                i = frmPrprty.cbTypes.FindStringExact(ItemStr)
                                frmPrprty.cbTypes.SelectedIndex = i
                                frmPrprty.PrevDataType = frmPrprty.cbTypes.SelectedItem
                            Catch ed As Exception
                            End Try
                        Catch ss As Exception
                            Try
                                If InStr(frmPrprty.PrprtGrid.SelectedObject.ItemTypeName.ToString, "http://www.w3.org/2001/XMLSchema") = 1 Then
                                    ItemStr = Strings.Replace(frmPrprty.PrprtGrid.SelectedObject.ItemTypeName.ToString, "http://www.w3.org/2001/XMLSchema", NameSpaceName)
                                Else
                                    ItemStr = frmPrprty.PrprtGrid.SelectedObject.ItemTypeName.ToString
                                End If
                                ' ItemTypeName belongs to list types. When this read fails too,
                                ' the combo stays hidden.
                                frmPrprty.TypeNameIndex = 2
                                Try
                                    frmPrprty.cbTypes.Visible = True
                                    frmPrprty.Label2.Enabled = True
                                    i = frmPrprty.cbTypes.FindStringExact(ItemStr)
                                    frmPrprty.cbTypes.SelectedIndex = i
                                    frmPrprty.PrevDataType = frmPrprty.cbTypes.SelectedItem
                                Catch ed As Exception
                                End Try

                            Catch asd As Exception

                            End Try
                        End Try
                    End Try
                End If
                ' Focus returns to the tree, so the next Enter or Delete reaches this handler
                ' instead of the property window.
                tvSchema.Focus()
            Catch ex As Exception
            End Try
        Else
            If e.KeyCode = Keys.Delete Then
                ' Delete reaches this call whatever SchemaMode is, because DeleteFromStructure
                ' does its own checks.
                DeleteFromStructure()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected node's schema object through an XmlSchemaObjectAsString built from that
    ''' object and rchTextBox, then validates again with the tree covered.
    ''' </summary>
    Private Sub DeleteFromStructure()
        ' Deletion runs only after a click in the schema tree (tvSchema_Click sets
        ' SchemaTreeClicked), only while SchemaMode is at most 1, and never for the schema root.
        If Not SchemaTreeClicked Or SchemaMode > 1 Or tvSchema.Nodes.Contains(tvSchema.SelectedNode) Then Exit Sub
        Try
            Dim o As XmlSchemaObject
            Dim prevNode As TreeNode
            Try
                o = tvSchema.SelectedNode.Tag
            Catch wx As Exception
                Exit Sub
            End Try
            ' The wrapper is built before the tree is covered, while the selection and its Tag are
            ' still current.
            Dim schmObj As New XmlSchemaObjectAsString(o, rchTextBox)
            prevNode = tvSchema.SelectedNode.PrevNode
            SchemaScreen()
            schmObj.Delete()


            ValidateXML(False)
            ValidateXML(False)
            SchemaScreen(False)


        Catch wx As Exception
            ' On failure, the cover label is removed as on success and the exception message goes
            ' to BottomPanelActivate.
            SchemaScreen(False)
            BottomPanelActivate(wx.Message, 0, 0)
        End Try
    End Sub

    ''' <summary>
    ''' True covers the tree with HidetvSchema at its exact bounds; False hides the label and shows
    ''' the tree again. Any exception is ignored.
    ''' </summary>
    Private Sub SchemaScreen(Optional ByVal SwitchOn As Boolean = True)
        ' While bSchemaTreeHidden is set, the tree is never swapped with its cover label.
        If bSchemaTreeHidden Then Exit Sub
        Try
            If SwitchOn Then
                tvSchema.Visible = False
                ' Size and location are copied on each call, so the cover matches the tree even
                ' after a resize.
                HidetvSchema.Size = tvSchema.Size
                HidetvSchema.Location = tvSchema.Location
                HidetvSchema.Visible = True
                ' Refresh paints the label at once, before the caller goes on with its work on the
                ' same thread.
                HidetvSchema.Refresh()
            Else
                HidetvSchema.Visible = False
                tvSchema.Visible = True
            End If
        Catch wx As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Stores the pressed button for tvSchema_MouseUp.
    ''' </summary>
    Private Sub tvSchema_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvSchema.MouseDown
        MouseButton = e.Button
    End Sub
    Private Sub tvSchema_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvSchema.MouseUp
        Try
            ' Releasing the left button sends Enter, so the KeyDown handler opens the property
            ' window for the clicked node; the right button opens the context menu, whose
            ' Properties item does the same.
            If MouseButton = MouseButtons.Left Then SendKeys.Send("{ENTER}")
        Catch wx As Exception
        End Try
    End Sub

    Private Sub tvSchema_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvSchema.GotFocus
    End Sub

#End Region

#Region "Hide/Show Schema Treeview"

    ''' <summary>
    ''' A click in the schema tree allows DeleteFromStructure and hides XMLTrVw's TreeTextBox and
    ''' TextBoxLabel.
    ''' </summary>
    Private Sub tvSchema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvSchema.Click
        SchemaTreeClicked = True
        XMLTrVw.TreeTextBox.Visible = False
        XMLTrVw.TextBoxLabel.Visible = False
    End Sub

#End Region

    ''' <summary>
    ''' Closes the schema tree and makes Form1.pbSchemaTreeOpen visible above the other controls;
    ''' bSchemaTreeClosed is set along with the flag.
    ''' </summary>
    Private Sub btnHideStructureTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHideStructureTree.Click
        Try
            ' Setting bSchemaTreeHidden stops SchemaScreen from hiding or showing the schema tree from now on.
            bSchemaTreeHidden = True
            bSchemaTreeClosed = True
            ' Growing the control by one pixel raises its resize events after both flags are set.
            Me.Width = Me.Width + 1
            Form1.pbSchemaTreeOpen.Visible = True
            Form1.pbSchemaTreeOpen.BringToFront()
        Catch ee As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hovering swaps the close button between gifCloseTree1 and gifCloseTree.
    ''' </summary>
    Private Sub btnHideStructureTree_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHideStructureTree.MouseEnter
        btnHideStructureTree.Image = AppImages.StringImage(AppImages.gifCloseTree1)
    End Sub

    Private Sub btnHideStructureTree_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHideStructureTree.MouseLeave
        btnHideStructureTree.Image = AppImages.StringImage(AppImages.gifCloseTree)
    End Sub

#Region "Views"
    ''' <summary>
    ''' Runs on each current-cell change: it refreshes the toolbar images, then decides whether the
    ''' cell just left was edited.
    ''' </summary>
    Private Sub ChangeViewImages(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGXML.CurrentCellChanged
        Try
            Dim bCellEdited As Boolean
            ' An empty DataMember means no table is shown, and each button then takes its image
            ' ending in 0. The filter image also depends on bFiltered, and the relationship image
            ' never changes.
            btnTblDesign.Image = AppImages.StringImage(IIf(DGXML.DataMember.ToString = String.Empty, AppImages.gifTblDesign0, AppImages.gifTblDesign))
            btnPrintGrid.Image = AppImages.StringImage(IIf(DGXML.DataMember.ToString = String.Empty, AppImages.gifPrint0, AppImages.gifPrint))
            btnFilter.Image = AppImages.StringImage(IIf(DGXML.DataMember.ToString = String.Empty, AppImages.gifFilter0, IIf(bFiltered, AppImages.gifFltDsc, AppImages.gifFilter)))
            btnFontGrid.Image = AppImages.StringImage(IIf(DGXML.DataMember.ToString = String.Empty, AppImages.gifFont0, AppImages.gifFont))
            btnConvert.Image = AppImages.StringImage(IIf(DGXML.DataMember.ToString = String.Empty, AppImages.gifConvert0, AppImages.gifConvert))
            btnDropdn.Image = AppImages.StringImage(IIf(DGXML.DataMember.ToString = String.Empty, AppImages.gifDropdn0, AppImages.gifDropdn))
            btnRship.Image = AppImages.StringImage(AppImages.gifRship)
            btnBetterView.Image = AppImages.StringImage(IIf(DGXML.DataMember.ToString = String.Empty, AppImages.gifEye0, AppImages.gifEye))
            bCellEdited = False
            Dim cellValue As String
            Dim cell As DataGridCell = DGXML.CurrentCell
            Dim CurRow As Integer
            Dim CurColumn As Integer

            ' CurRow and CurColumn name the cell just entered, while LastCellRow and
            ' LastCellColumn still name the cell just left.
            CurRow = cell.RowNumber
            cell = DGXML.CurrentCell
            CurColumn = cell.ColumnNumber

            ' The value of the cell just left is read now and compared with LastCellValue, taken
            ' when that cell was entered. DBNull and read errors both count as Nothing.
            Try
                If IsDBNull(DGXML.Item(LastCellRow, LastCellColumn)) Then
                    cellValue = Nothing
                Else
                    cellValue = DGXML.Item(LastCellRow, LastCellColumn)
                End If
            Catch ex As Exception
                cellValue = Nothing
            End Try
            ' Example: a cell entered as "abc" and left as "abd" counts as edited. Nothing to
            ' Nothing does not, while "abc" to Nothing and Nothing to "abc" both do.
            If LastCellValue Is Nothing Then
                bCellEdited = Not cellValue Is Nothing
            Else
                If cellValue Is Nothing Then
                    bCellEdited = True
                Else
                    bCellEdited = LastCellValue <> cellValue
                End If
            End If
            ' A detected edit only sets XMLMode, GridEdited and the host's unsaved flag. It never clears them.
            If bCellEdited Then
                XMLMode = True
                GridEdited = True
                glbFileChanged = True
            End If
            ' The new cell becomes the baseline for the next change, and its value is stored the
            ' same way, with DBNull kept as Nothing.
            LastCellRow = CurRow
            LastCellColumn = CurColumn
            DGXML.CurrentCell = New DataGridCell(LastCellRow, LastCellColumn)
            DGXML.Refresh()
            If IsDBNull(DGXML.Item(LastCellRow, LastCellColumn)) Then
                LastCellValue = Nothing
            Else
                LastCellValue = DGXML.Item(LastCellRow, LastCellColumn)
            End If
        Catch ew As Exception
        End Try
    End Sub

#End Region

End Class
End Namespace
