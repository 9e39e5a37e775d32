' Handles mouse and focus events for a control that shows a schema tree beside a rich text editor,
' split by a draggable picture box, with a toolbar panel that pops out from an icon. Releasing the
' splitter lays out the tree, tab control and text box again. Text box events reload the cached
' schema into the text when the property form flags a change. They also sync the tree and text
' selections according to global flags. Enter and leave handlers keep bRchMouseIn current, which
' gates the text-to-tree sync in MouseMove.
Imports System.Reflection.Assembly
Imports System.Windows.Forms.DockStyle
Imports System.Windows.Forms.AnchorStyles
Imports System.Xml.Schema
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports System.IO

Namespace RenmeVex
Partial Public Class XMLView
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Cleared when the splitter is released.
    ''' </summary>
    Private bMoved As Boolean
    ''' <summary>
    ''' Holds the control's width as it was at the last splitter release.
    ''' </summary>
    Private pnlLastRight As Integer
    ''' <summary>
    ''' Holds the tree's width as set by the last splitter release.
    ''' </summary>
    Public pnlLWidth As Integer
    ''' <summary>
    ''' Must be true, with the mode and global flags, for leaving the text box to highlight the
    ''' tree's selected schema object in the text.
    ''' </summary>
    Dim bSelectChanged As Boolean
    Dim bRchMouseIn As Boolean

    Friend WithEvents TabXML As System.Windows.Forms.TabControl
    Friend WithEvents pnlSchemaStat As System.Windows.Forms.Panel
    Friend WithEvents pcbToolBar As System.Windows.Forms.PictureBox
    Friend WithEvents pcbClose As System.Windows.Forms.PictureBox
    Friend WithEvents pnlToolBar As System.Windows.Forms.Panel
    Friend WithEvents spltrCenter As System.Windows.Forms.PictureBox
    Friend WithEvents lstbxHints As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Keeps the splitter at least 20 px inside either edge, then derives every width from its
    ''' position. For example, with a 600 px control and the splitter dropped at 590, it moves to
    ''' 580, the tree gets 579 px, and TabXML gets 16 px starting at 582.
    ''' </summary>
    Private Sub spltrCenter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles spltrCenter.MouseUp
        bMoved = False
        If spltrCenter.Left + 20 > Me.Width Then spltrCenter.Left = Me.Width - 20
        If spltrCenter.Left - 20 < 0 Then spltrCenter.Left = 20
        tvSchema.Width = spltrCenter.Left - 1
        pnlSchemaStat.Width = tvSchema.Width
        TabXML.Width = Me.Width - tvSchema.Width - 5
        TabXML.Left = tvSchema.Width + 3
        ' Reserves 18 px, plus 5 px for each digit past the first of the line count once there are
        ' 10 or more lines, plus 7 px. With 150 lines that is 18 + 10 + 7, so the text box is 35
        ' px narrower than TabXML.
        rchTextBox.Width = TabXML.Width - (18 + IIf(rchTextBox.Lines.Length > 9, 5 * (Len(CStr(rchTextBox.Lines.Length)) - 1), 0)) - 7
        lstbxHints.Visible = False
        pnlLastRight = Me.Width
        pnlLWidth = tvSchema.Width
        ' Matches the inner tree view's width to its container after the resize.
        XMLTrVw.DBtrVw.Width = XMLTrVw.Width
    End Sub


    Private Sub toolbarover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbToolBar.MouseEnter
        Me.pcbToolBar.Image = AppImages.StringImage(AppImages.gifDTOtool4)

    End Sub

    Private Sub toolbarout(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbToolBar.MouseLeave
        Me.pcbToolBar.Image = AppImages.StringImage(AppImages.gifDTOtool2)

    End Sub

    ''' <summary>
    ''' Swaps the collapsed icon for the toolbar panel. With no DataMember on DGXML, each grid
    ''' button shows its "0" image; otherwise it shows its active image, and the filter shows
    ''' gifFltDsc while bFiltered is set. btnRship always gets the same image.
    ''' </summary>
    Private Sub toolbarclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbToolBar.Click

        pcbToolBar.Visible = False

        pcbClose.Image = AppImages.StringImage(AppImages.gifDTOtool1)
        With DGXML
            btnTblDesign.Image = AppImages.StringImage(IIf(.DataMember.ToString = String.Empty, AppImages.gifTblDesign0, AppImages.gifTblDesign))
            btnPrintGrid.Image = AppImages.StringImage(IIf(.DataMember.ToString = String.Empty, AppImages.gifPrint0, AppImages.gifPrint))
            btnFilter.Image = AppImages.StringImage(IIf(.DataMember.ToString = String.Empty, AppImages.gifFilter0, IIf(bFiltered, AppImages.gifFltDsc, AppImages.gifFilter)))
            btnFontGrid.Image = AppImages.StringImage(IIf(.DataMember.ToString = String.Empty, AppImages.gifFont0, AppImages.gifFont))
            btnConvert.Image = AppImages.StringImage(IIf(.DataMember.ToString = String.Empty, AppImages.gifConvert0, AppImages.gifConvert))
            btnDropdn.Image = AppImages.StringImage(IIf(.DataMember.ToString = String.Empty, AppImages.gifDropdn0, AppImages.gifDropdn))
            btnRship.Image = AppImages.StringImage(AppImages.gifRship)
            btnBetterView.Image = AppImages.StringImage(IIf(.DataMember.ToString = String.Empty, AppImages.gifEye0, AppImages.gifEye))
        End With
        pnlToolBar.Top = 0
        ' Centres the close picture. For a 200 px panel and a 40 px picture, Left = 100 - 20 = 80;
        ' the Double result is rounded when assigned.
        pcbClose.Left = pnlToolBar.Width / 2 - pcbClose.Width / 2
        pnlToolBar.Visible = True
    End Sub


    Private Sub pcbCloseOver(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbClose.MouseEnter

        Me.pcbClose.Image = AppImages.StringImage(AppImages.gifDTOtool3)

    End Sub

    Private Sub pcbCloseOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbClose.MouseLeave
        Me.pcbClose.Image = AppImages.StringImage(AppImages.gifDTOtool1)
    End Sub

    ''' <summary>
    ''' Reverses toolbarclick by showing the icon again and hiding the panel.
    ''' </summary>
    Private Sub pcbCloseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbClose.Click
        pcbToolBar.Visible = True

        pnlToolBar.Visible = False
    End Sub


    Private Sub tvSchema_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvSchema.Leave
        lstbxHints.Visible = False
    End Sub

    Private Sub rchTxtBx_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rchTextBox.Leave
        ' The list of members stays up while it takes the focus from the text.
        If ActiveControl IsNot lstbxHints Then lstbxHints.Visible = False
    End Sub

    ''' <summary>
    ''' On a click in schema mode with a pending change, the compiled schema replaces the text, and
    ''' the XML is then revalidated between the two SchemaScreen calls.
    ''' </summary>
    Private Sub rchTxtBx_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rchTextBox.MouseClick
        lstbxHints.Visible = False
        ' And does not short-circuit, so frmPrprty is read even when SchemaMode is not 1.
        If frmPrprty.SchemaChanged And SchemaMode = 1 Then
            Try
                ' If Compile or Write throws, the text stays as it was, but the flag below is
                ' still cleared, so the change is not reloaded again.
                myCachedSchema.Compile(AddressOf ValidationCallbackOne)
                Dim sw As New StringWriter
                myCachedSchema.Write(sw)
                rchTextBox.Text = sw.ToString
                rchTextBox.Refresh()
            Catch ex As Exception
            End Try
            frmPrprty.SchemaChanged = False
            SchemaScreen(True)
            ValidateXML(False)
            SchemaScreen(False)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same reload as a click, then may highlight the tree's selection in the text.
    ''' </summary>
    Private Sub rchTxtBx_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rchTextBox.MouseLeave
        If frmPrprty.SchemaChanged And SchemaMode = 1 Then
            Try
                myCachedSchema.Compile(AddressOf ValidationCallbackOne)
                Dim sw As New StringWriter
                myCachedSchema.Write(sw)
                rchTextBox.Text = sw.ToString
                rchTextBox.Refresh()
            Catch ex As Exception
            End Try
            frmPrprty.SchemaChanged = False
            SchemaScreen(True)
            ValidateXML(False)
            SchemaScreen(False)
        End If
        ' And does not short-circuit, so every flag is read.
        If SchemaMode = 1 And Glob.bSyncTreeToText And bSelectChanged And Not Glob.bLockSelChanged Then
            Try
                Dim tmpSchemaObject As XmlSchemaObject
                Try
                    ' With no selected node, or a tag that is not a schema object, the highlight
                    ' is skipped.
                    tmpSchemaObject = DirectCast(tvSchema.SelectedNode.Tag, XmlSchemaObject)
                Catch ex As Exception
                    Exit Sub
                End Try
                Dim tmpSchObjAsString As XmlSchemaObjectAsString = New XmlSchemaObjectAsString(tmpSchemaObject, rchTextBox)
                tmpSchObjAsString.Highlight(True)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub rchTxtBx_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles rchTextBox.MouseMove
        ' Runs on every move while the text is modified in schema mode.
        If rchTextBox.Modified And SchemaMode = 1 Then HasXMLSchChanged(True)
        ' bRchMouseIn is only true between the pointer entering and leaving the text box, so
        ' text-to-tree sync runs only while the pointer is over it.
        If SchemaMode = 1 And Glob.bSyncTextToTree And bRchMouseIn Then
            Try
                With tvSchema
                    Dim j As Integer = 0
                    Dim tmpNode As TreeNode = .SelectedNode
                    ' The walk steps to NextVisibleNode before the first comparison, so TopNode
                    ' itself is never compared.
                    .SelectedNode = .TopNode
                    Dim iLine As Integer = 1
                    Dim tmpRichString As String = Mid(rchTextBox.Text, 1, rchTextBox.SelectionStart)
                    Do While True
                        If InStr(tmpRichString, vbLf) > 0 Then
                            tmpRichString = Mid(tmpRichString, InStr(tmpRichString, vbLf) + 1)
                            iLine += 1
                        Else
                            Exit Do
                        End If
                    Loop
                    Do While True
                        Try
                            Dim tmpNode1 As TreeNode = .SelectedNode.NextVisibleNode
                            .SelectedNode = tmpNode1
                            Dim tmpSchemaObject As XmlSchemaObject = Nothing
                            Try
                                tmpSchemaObject = DirectCast(tmpNode1.Tag, XmlSchemaObject)
                            Catch ex As Exception

                            End Try
                            If tmpSchemaObject.LineNumber = iLine Then
                                Exit Do
                            ElseIf tmpSchemaObject.LineNumber > iLine And j < iLine Then
                                tmpNode1 = .SelectedNode.PrevVisibleNode
                                .SelectedNode = tmpNode1
                                Exit Do
                            Else
                                j = tmpSchemaObject.LineNumber
                            End If

                        Catch ex As Exception
                            ' Running past the last visible node, or reaching a node without a
                            ' schema object, restores the selection from before the walk.
                            .SelectedNode = tmpNode
                            Exit Do
                        End Try
                    Loop
                End With
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub tvSchema_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvSchema.MouseEnter
        Glob.bTreeMouseIn = True
    End Sub

    Private Sub rchTxtBx_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rchTextBox.MouseEnter
        bRchMouseIn = True
    End Sub

    ''' <summary>
    ''' This is a second handler for the same event, and it only clears the flag that gates the
    ''' text-to-tree sync.
    ''' </summary>
    Private Sub rchTxtBx_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles rchTextBox.MouseLeave
        bRchMouseIn = False
    End Sub

End Class
End Namespace
