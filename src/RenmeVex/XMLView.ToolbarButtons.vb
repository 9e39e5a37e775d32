' Runs the toolbar picture-box buttons of the XML editor control. They act on the text box
' rchTextBox (closing a tag, indenting, clipboard, one-step undo, find, replace, font), on the
' navigation tree in XMLTrVw (find, replace, font), on a stylesheet instruction in the XML text,
' and on table design for the DGXML grid. Most buttons share one pattern: a Tag of "1" marks them
' active, Enter swaps in the highlighted image whose name ends in 1, Leave restores the plain
' image, and Click acts only while the Tag allows it. Text edits rebuild the whole rchTextBox.Text
' from slices cut with Mid, InStr and InStrRev, so positions mix the box's 0-based SelectionStart
' with the 1-based string functions. The larger handlers end in empty Catch blocks, so a failure
' stops them without any message.
Imports Microsoft.Win32
Imports System.Xml
Imports System.Xml.Xsl
Imports System.IO
Imports System.Drawing.Printing
Imports PDFExport
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

Namespace RenmeVex
Partial Public Class XMLView
    Inherits System.Windows.Forms.UserControl

    Public XMLfileName As String   'Name of the file currently edited
    Dim Modified As Boolean    'Flag if document modified after Save XML
    ''' <summary>
    ''' Undo snapshot: the text and caret position that btnUndo_Execute writes back into rchTextBox.
    ''' </summary>
    Dim strUND As String
    Dim lngUNPosition As Integer
    ''' <summary>
    ''' While False, the tag-completion and decrease-indent clicks exit at once, and the Enter
    ''' handlers of the text buttons send focus back to rchTextBox.
    ''' </summary>
    Dim FileOpen As Boolean

#Region " XMLView controls "

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can wire each control's Click, Enter and
    ''' Leave events to these handlers.
    ''' </summary>
    Friend WithEvents Tab1 As System.Windows.Forms.TabPage
    Friend WithEvents Tab4 As System.Windows.Forms.TabPage
    Friend WithEvents btnComplTag As System.Windows.Forms.PictureBox
    Friend WithEvents btnDecrIntd As System.Windows.Forms.PictureBox
    Friend WithEvents btnIncrIntd As System.Windows.Forms.PictureBox
    Friend WithEvents btnCut As System.Windows.Forms.PictureBox
    Friend WithEvents btnCopy As System.Windows.Forms.PictureBox
    Friend WithEvents btnPaste As System.Windows.Forms.PictureBox
    Friend WithEvents btnUndo As System.Windows.Forms.PictureBox
    Friend WithEvents btnFind As System.Windows.Forms.PictureBox
    Friend WithEvents btnReplace As System.Windows.Forms.PictureBox
    Friend WithEvents btnFont As System.Windows.Forms.PictureBox
    Friend WithEvents btnTreeFind As System.Windows.Forms.PictureBox
    Friend WithEvents btnTreeReplace As System.Windows.Forms.PictureBox
    Friend WithEvents btnTreeFont As System.Windows.Forms.PictureBox
    Friend WithEvents btnTreeXSL As System.Windows.Forms.PictureBox
    Friend WithEvents btnNewTbl As System.Windows.Forms.PictureBox

#End Region

#Region "Setup/Format Toolbar: Tabular, Formatted, fFind, Replace, Font"

#Region "Complete TAG - completes the tag in the XML"
#Region "XML TextBox: completes TAG by adding missing </TAG>"

    Private Sub btnComplTag_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnComplTag.Click

        ' Unlike the other text buttons, any non-empty Tag lets this click run, not only "1".
        If Not FileOpen Or sender.Tag = "" Then Exit Sub

        Dim lngPos1 As Integer, lngPos2 As Integer, lngPos3 As Integer
        Dim strCloseTag As String
        Dim oEx As Exception

        Try
            If rchTextBox.Text.Length > 0 Then
                With rchTextBox
                    ' The 0-based caret index equals the count of characters before the caret, so
                    ' Mid(.Text, 1, lngPos2) is exactly the text before it, and InStrRev returns
                    ' the 1-based position of the last "<" in that text, or 0 if there is none.
                    lngPos2 = .SelectionStart

                    lngPos1 = InStrRev(Mid(.Text, 1, lngPos2), "<")

                    ' The caret must sit more than two characters past the "<". Example: "<ab>"
                    ' with the caret after ">" gives 4 - 1 = 3 and passes, while "<a>" gives 3 - 1
                    ' = 2 and is skipped.
                    If lngPos1 > 0 And lngPos2 - lngPos1 > 2 Then
                        ' The searched span runs from "<" up to the caret. A space before the
                        ' first ">" ends the tag name if there is one, otherwise ">".
                        Dim strTag As String = Split(Mid(.Text, lngPos1, lngPos2 - lngPos1 + 1), ">")(0)
                        ' lngPos3 counts from the "<", which is position 1, so lngPos3 - 1 is the
                        ' length of whatever follows the "<" up to and including the space or ">".
                        lngPos3 = InStr(strTag, " ")

                        If lngPos3 = 0 Then
                            lngPos3 = InStr(Mid(.Text, lngPos1, lngPos2 - lngPos1 + 1), ">")
                        End If
                        ' A closing or self-closing tag ("</item>", "<item/>") needs no closing tag.
                        If lngPos3 > 0 AndAlso Mid(.Text, lngPos1 + 1, 1) <> "/" AndAlso Strings.Right(strTag, 1) <> "/" Then

                            ' Example: the text "<item>" with the caret at 6 gives lngPos1 = 1, a
                            ' span of "<item>" and lngPos3 = 6. Mid(.Text, 2, 5) is "item>", the
                            ' Replace drops the ">", and "</item>" plus a line feed is inserted.
                            strCloseTag = "</" & Replace(Mid(.Text, lngPos1 + 1, lngPos3 - 1), ">", "") & ">" & vbLf

                            ' Mid(.Text, lngPos2 + 1) is the text from the caret on, so the
                            ' closing tag lands exactly at the caret.
                            .Text = Mid(.Text, 1, lngPos2) & strCloseTag & _
                            Mid(.Text, lngPos2 + 1)

                            .Refresh()
                            ' Assigning Text moves the caret, so it is put back at lngPos2, which
                            ' leaves the new closing tag after the caret for the user to type
                            ' content before it.
                            .Select(lngPos2, 0)
                            .SelectionStart = lngPos2
                            .Focus()
                        End If
                    End If
                End With
            End If
        Catch oEx
        End Try
        ' Restores the plain image after every click, whether or not a tag was added.
        btnComplTag.Image = AppImages.StringImage(AppImages.gifComplTag)
    End Sub
    Private Sub btnComplTag_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnComplTag.Enter
        If btnComplTag.Tag = "1" Then btnComplTag.Image = _
        AppImages.StringImage(AppImages.gifComplTag1)
        If Not FileOpen Then rchTextBox.Focus()
    End Sub

    Private Sub btnComplTag_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnComplTag.Leave
        If btnComplTag.Tag = "1" Then btnComplTag.Image = _
            AppImages.StringImage(AppImages.gifComplTag)
    End Sub
#End Region
#End Region

#Region "Decrease Indenting"
    'On click, remove "    " from begining of the lines
    Private Sub btnDecrIntd_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnDecrIntd.Click

        If Not FileOpen Then Exit Sub

        Dim lngPos1 As Integer, lngPos2 As Integer, lngPos3 As Integer, lngpos4 As Integer
        Dim strText As String
        Dim bIncluded As Boolean
        Dim intLenOrg As Integer
        Dim oEx As Exception

        Try
            ' Acts only while the button is active and there is text to change.
            If rchTextBox.Text.Length > 0 And btnDecrIntd.Tag = "1" Then
                With rchTextBox
                    lngPos2 = .SelectionStart
                    lngpos4 = .SelectionStart + .SelectionLength
                    ' lngPos1 is the 1-based position of the last line feed before the selection,
                    ' or 0 on the first line. The same number is also the 0-based index where the
                    ' selection's first line starts, so the code uses it both ways.
                    lngPos1 = InStrRev(Mid(.Text, 1, .SelectionStart), vbLf)

                    If .SelectionLength > 0 Then
                        ' The span runs from the start of the first selected line to the selection
                        ' end (lngpos4 is exclusive), so a selection that starts mid-line still
                        ' removes that line's leading spaces.
                        strText = Mid(.Text, lngPos1 + 1, _
                        .SelectionLength + .SelectionStart - lngPos1)
                        bIncluded = False
                        ' The first line has no line feed before it inside strText, so the Replace
                        ' below cannot reach it and it is checked on its own.
                        If Mid(strText, 1, 4) = "    " Then
                            strText = Mid(strText, 5)
                            bIncluded = True
                        End If
                        intLenOrg = strText.Length
                        strText = Replace(strText, vbLf & "    ", vbLf)
                        ' bIncluded ends up True if any line lost spaces. If none did, the text is
                        ' left untouched.
                        If Not bIncluded Then bIncluded = strText.Length < intLenOrg

                        If bIncluded Then

                            ' Mid(.Text, lngpos4 + 1) is the text after the selection, so the
                            ' rewritten lines replace exactly the span that was read.
                            .Text = Mid(.Text, 1, lngPos1) & strText & _
                            Mid(.Text, lngpos4 + 1)

                            .Refresh()
                            ' The start moves back by the four removed spaces but never before the
                            ' start of the line.
                            .SelectionStart = IIf(lngPos2 - 4 < lngPos1, _
                            lngPos1, lngPos2 - 4)

                            ' Example: a line starting at 10, a selection from 14 to 30 and two
                            ' lines that each lose four spaces leave 12 characters. The start
                            ' becomes 10 and the length becomes 12 - 14 + 10 + 4 = 12, which is
                            ' the whole rewritten block. When the caret was within the first four
                            ' characters, the inner IIf adds lngPos2 - lngPos1 instead, which
                            ' again yields strText.Length.
                            .SelectionLength = strText.Length - lngPos2 + lngPos1 + _
                                IIf(lngPos2 - 4 < lngPos1, _
                                IIf(0 - (lngPos1 - lngPos2) < 5, 0 - (lngPos1 - lngPos2), 0), 4)

                            .Focus()
                        End If
                    ElseIf lngPos1 >= 0 Then
                        ' With no selection, only the caret's line changes. On the first line
                        ' lngPos1 is 0, so the check reads characters 1 to 4.
                        If Mid(.Text, lngPos1 + 1, 4) = "    " Then
                            .Text = Mid(.Text, 1, lngPos1) & Mid(.Text, _
                            lngPos1 + 5)
                            .Refresh()
                            .SelectionStart = IIf(lngPos2 - 4 < lngPos1, _
                            lngPos1, lngPos2 - 4)

                            .Focus()
                        End If
                    End If
                End With
            End If
        Catch oEx
        End Try
        btnDecrIntd.Image = AppImages.StringImage(AppImages.gifDecrIntd)
    End Sub
    Private Sub btnDecrIntd_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnDecrIntd.Enter
        If btnDecrIntd.Tag = "1" Then btnDecrIntd.Image = _
        AppImages.StringImage(AppImages.gifDecrIntd1)
        If Not FileOpen Then rchTextBox.Focus()

    End Sub

    Private Sub btnDecrIntd_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnDecrIntd.Leave
        If btnDecrIntd.Tag = "1" Then btnDecrIntd.Image = _
        AppImages.StringImage(AppImages.gifDecrIntd)
        If Not FileOpen Then rchTextBox.Focus()
    End Sub
#End Region

#Region "Increase Indenting"
    'On click add "    " at the begining of the lines
    Private Sub btnIncrIntd_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnIncrIntd.Click

        Dim lngPos1 As Integer, lngPos2 As Integer, lngPos3 As _
        Integer, lngpos4 As Integer, intLineFeeds As Integer
        Dim strText As String, strText2 As String
        Dim oEx As Exception

        Try
            ' Only the Tag gates this click; FileOpen is not checked here.
            If rchTextBox.Text.Length > 0 And btnIncrIntd.Tag = "1" Then
                With rchTextBox
                    lngPos2 = .SelectionStart
                    lngPos3 = .SelectionLength
                    lngpos4 = .SelectionStart + .SelectionLength
                    ' As in the decrease handler, lngPos1 is both the 1-based position of the
                    ' preceding line feed and the 0-based start of the first selected line.
                    lngPos1 = InStrRev(Mid(.Text, 1, .SelectionStart), vbLf)

                    If .SelectionLength > 0 Then
                        ' The length stops one character short of the selection end. Example: a
                        ' line start at 10 and a selection from 10 to 30 read 0-based 10 to 28, so
                        ' the last selected character is neither copied nor scanned.
                        strText = "    " & Mid(.Text, lngPos1 + 1, _
                        .SelectionLength + .SelectionStart - lngPos1 - 1)

                        ' Every line feed inside the span gets four spaces after it, so each later
                        ' line in the span is indented along with the first.
                        strText = Replace(strText, vbLf, vbLf & "    ")

                        strText2 = strText

                        ' Counts the line feeds in strText, which is the number of extra
                        ' four-space runs the selection must grow by.
                        Do While InStr(strText2, vbLf) > 0
                            strText2 = Mid(strText2, InStr(strText2, _
                            vbLf) + 1)
                            intLineFeeds += 1  'find the row count
                        Loop

                        ' Mid(.Text, lngpos4) is 1-based, so the tail starts at the last selected
                        ' character and restores it unchanged. A selection ending in a line feed
                        ' therefore does not indent the line after it.
                        .Text = Mid(.Text, 1, lngPos1) & strText & _
                        Mid(.Text, lngpos4)

                        .Refresh()
                        ' Example: a selection from 10 to 30 starting at the line start (lngPos1 =
                        ' 10) with two inner line feeds keeps start 10 and gets length 20 + 8 + 4
                        ' = 32. Starting mid-line, the start shifts by 4 instead and the length
                        ' grows only by the inner runs.
                        .SelectionStart = lngPos2 + _
                        IIf(lngPos2 = lngPos1, 0, 4)
                        .SelectionLength = lngPos3 + (4 * intLineFeeds) + _
                            IIf(lngPos2 = lngPos1, 4, 0)

                        .Focus()

                    ElseIf lngPos1 >= 0 Then
                        ' With no selection, four spaces go at the start of the caret's line and
                        ' the caret shifts right by the same four.
                        .Text = Mid(.Text, 1, lngPos1) _
                        & "    " & Mid(.Text, lngPos1 + 1)

                        .Refresh()
                        .SelectionStart = lngPos2 + 4
                        .Focus()
                    End If

                End With

            End If
        Catch oEx
        End Try

    End Sub
    Private Sub btnIncrIntd_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnIncrIntd.Enter
        If btnIncrIntd.Tag = "1" Then btnIncrIntd.Image = _
        AppImages.StringImage(AppImages.gifIncrIntd1)
        If Not FileOpen Then rchTextBox.Focus()
    End Sub

    Private Sub btnIncrIntd_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnIncrIntd.Leave
        If btnIncrIntd.Tag = "1" Then btnIncrIntd.Image = _
        AppImages.StringImage(AppImages.gifIncrIntd)
    End Sub
#End Region

#Region "Edit: Cut"
    'If XML TextBox is focused cut the selected text and copy 
    'to windows clipboard 
    Private Sub btnCut_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnCut.Click
        ' Cut, Copy and Paste use the RichTextBox's own clipboard methods and act on whatever
        ' selection rchTextBox holds.
        If sender.Tag = "1" Then
            rchTextBox.Cut()
        End If
        btnCut.Image = AppImages.StringImage(AppImages.gifCut)

    End Sub
    Private Sub btnCut_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnCut.Enter
        If btnCut.Tag = "1" Then btnCut.Image = _
        AppImages.StringImage(AppImages.gifCut1)
        If Not FileOpen Then rchTextBox.Focus()
    End Sub

    Private Sub btnCut_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnCut.Leave
        If btnCut.Tag = "1" Then btnCut.Image = _
                AppImages.StringImage(AppImages.gifCut)
    End Sub
#End Region

#Region "Edit: Copy"
    'If XML TextBox is focused copy the selected text 
    'to windows clipboard 
    Private Sub btnCopy_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnCopy.Click

        If sender.Tag = "1" Then
            rchTextBox.Copy()
        End If
    End Sub
    Private Sub btnCopy_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnCopy.Enter

        If btnCopy.Tag = "1" Then btnCopy.Image = _
        AppImages.StringImage(AppImages.gifCopy1)

        If Not FileOpen Then rchTextBox.Focus()

    End Sub

    Private Sub btnCopy_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnCopy.Leave
        If btnCopy.Tag = "1" Then btnCopy.Image = _
              AppImages.StringImage(AppImages.gifCopy)
    End Sub
#End Region

#Region "Edit: Paste"
    'If it's focused, paste the text from 
    'windows clipboard
    Private Sub btnPaste_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnPaste.Click

        If sender.Tag = "1" Then
            rchTextBox.Paste()
        End If
    End Sub
    Private Sub btnPaste_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnPaste.Enter
        If btnPaste.Tag = "1" Then btnPaste.Image = _
        AppImages.StringImage(AppImages.gifPaste1)
        If Not FileOpen Then rchTextBox.Focus()
    End Sub

    Private Sub btnPaste_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnPaste.Leave
        If btnPaste.Tag = "1" Then btnPaste.Image = _
                AppImages.StringImage(AppImages.gifPaste)
    End Sub
#End Region

#Region "Edit: Undo"
    'Undo the last text editing in the XML TextBox stored in 
    'the next variables: strUND AS STRING, lngUNPosition AS INTEGER
    Private Sub btnUndo_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnUndo.Click
        ' btnUndo_Execute does not check the Tag itself, so this guard is what keeps an inactive
        ' button from restoring the snapshot.
        If (sender.Tag = "1") Then

            btnUndo_Execute()


        End If
    End Sub
    ''' <summary>
    ''' Replaces the whole text with strUND and moves the caret to lngUNPosition.
    ''' </summary>
    Private Sub btnUndo_Execute()
        With rchTextBox
            .Text = strUND
            .SelectionStart = lngUNPosition
        End With
        btnUndo.Image = AppImages.StringImage(AppImages.gifUndo0)
        ' Clearing the Tag leaves the button inert, with the gifUndo0 image, and makes Enter and
        ' Leave skip it until its Tag is set to "1" again. This gives one level of undo per
        ' snapshot.
        btnUndo.Tag = ""
    End Sub
    Private Sub btnUndo_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnUndo.Enter
        If btnUndo.Tag = "1" Then btnUndo.Image = _
        AppImages.StringImage(AppImages.gifUndo1)
        If Not FileOpen Then rchTextBox.Focus()
    End Sub

    Private Sub btnUndo_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnUndo.Leave
        If btnUndo.Tag = "1" Then btnUndo.Image = _
                AppImages.StringImage(AppImages.gifUndo)
    End Sub
#End Region

#Region "Click on Find button"
    Private Sub btnFind_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnFind.Click

        ' When no file is open, focus goes to rchTextBox before the search runs.
        If Not FileOpen Then rchTextBox.Focus()
        If sender.Tag = "1" Then
            ' FindClick receives the mode as a string; the Replace button below passes "Replace".
            FindClick("Find")
        End If
        btnFind.Image = AppImages.StringImage(AppImages.gifFind)
    End Sub

    Private Sub btnFind_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnFind.Enter
        If btnFind.Tag = "1" Then btnFind.Image = _
        AppImages.StringImage(AppImages.gifFind1)
    End Sub

    Private Sub btnFind_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnFind.Leave
        If btnFind.Tag = "1" Then btnFind.Image = _
        AppImages.StringImage(AppImages.gifFind)
    End Sub

    Private Sub btnReplace_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnReplace.Click

        If Not FileOpen Then rchTextBox.Focus()
        If sender.Tag = "1" Then
            FindClick("Replace")
        End If
        btnReplace.Image = AppImages.StringImage(AppImages.gifReplace)
    End Sub

    Private Sub btnReplace_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnReplace.Enter
        If btnReplace.Tag = "1" Then btnReplace.Image = _
        AppImages.StringImage(AppImages.gifReplace1)
    End Sub

    Private Sub btnReplace_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnReplace.Leave
        If btnReplace.Tag = "1" Then btnReplace.Image = _
        AppImages.StringImage(AppImages.gifReplace)
    End Sub
#End Region

#Region "Select Font"

    Private Sub btnFont_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnFont.Click

        If Not FileOpen Then rchTextBox.Focus()

        If sender.Tag = "1" Then
            ' The Font returned by XMLTrVw.FontClick is assigned straight to the text box; the
            ' tree button passes "Tree" instead of an empty string.
            rchTextBox.Font = XMLTrVw.FontClick("")
        End If
        btnFont.Image = AppImages.StringImage(AppImages.gifFont)
    End Sub
    Private Sub btnFont_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnFont.Enter
        If btnFont.Tag = "1" Then btnFont.Image = _
        AppImages.StringImage(AppImages.gifFont1)
    End Sub

    Private Sub btnFont_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnFont.Leave
        If btnFont.Tag = "1" Then btnFont.Image = _
        AppImages.StringImage(AppImages.gifFont)
    End Sub
#End Region

#End Region

#Region "Edit using Navigation Tree Icons"
    Private Sub btnTreeFind_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnTreeFind.Click

        ' Moves focus to the tree control first when the tree lacks it, so the tree, not the text
        ' box, has focus while XMLTrVw's find runs.
        If Not XMLTrVw.TreeHasFocus Then XMLTrVw.DBtrVw.Focus()
        If sender.Tag = "1" Then
            XMLTrVw.FindClick("Find")

        End If
        btnTreeFind.Image = AppImages.StringImage(AppImages.gifFind)
    End Sub
    Private Sub btnTreeFind_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnTreeFind.Enter

        If btnTreeFind.Tag = "1" Then btnTreeFind.Image = _
        AppImages.StringImage(AppImages.gifFind1)

    End Sub

    Private Sub btnTreeFind_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnTreeFind.Leave

        If btnTreeFind.Tag = "1" Then btnTreeFind.Image = _
        AppImages.StringImage(AppImages.gifFind)

    End Sub

    '********TREE REPLACE BUTTON************
    Private Sub btnTreeReplace_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnTreeReplace.Click

        If Not XMLTrVw.TreeHasFocus Then XMLTrVw.DBtrVw.Focus()
        If sender.Tag = "1" Then
            XMLTrVw.FindClick("Replace")
        End If
        btnTreeReplace.Image = AppImages.StringImage(AppImages.gifReplace)

    End Sub
    Private Sub btnTreeReplace_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnTreeReplace.Enter

        If btnTreeReplace.Tag = "1" Then btnTreeReplace.Image = _
        AppImages.StringImage(AppImages.gifReplace1)

    End Sub

    Private Sub btnTreeReplace_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnTreeReplace.Leave

        If btnTreeReplace.Tag = "1" Then btnTreeReplace.Image = _
        AppImages.StringImage(AppImages.gifReplace)

    End Sub

    Private Sub btnTreeFont_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnTreeFont.Click

        If Not XMLTrVw.TreeHasFocus Then XMLTrVw.DBtrVw.Focus()
        If sender.Tag = "1" Then
            ' The tree variant assigns the returned Font to DBtrVw rather than to rchTextBox.
            XMLTrVw.DBtrVw.Font = XMLTrVw.FontClick("Tree")
        End If
        btnTreeFont.Image = AppImages.StringImage(AppImages.gifFont)
    End Sub
    Private Sub btnTreeFont_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnTreeFont.Enter
        If btnTreeFont.Tag = "1" Then btnTreeFont.Image = _
        AppImages.StringImage(AppImages.gifFont1)

    End Sub

    Private Sub btnTreeFont_Leave(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnTreeFont.Leave

        If btnTreeFont.Tag = "1" Then btnTreeFont.Image = _
        AppImages.StringImage(AppImages.gifFont)

    End Sub

    Private Sub btnTreeXSL_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnTreeXSL.Click

        ' This button has no Tag check: the image is reset first and the dialog always opens.
        btnTreeXSL.Image = AppImages.StringImage(AppImages.gifXSL)

        Dim oXSL As frmXSLSetup
        Dim lngPos1 As Integer
        Dim strXSL As String
        Dim lngPos2 As Integer
        Dim oEx As Exception

        Try
            ' The dialog is modal, so XSLfileName is read only after it closes; an empty name
            ' means nothing is changed.
            oXSL = New frmXSLSetup
            With oXSL
                .DBDataSet = ds
                .XMLfileName = XMLfileName
                .ShowDialog()

                If .XSLfileName <> "" Then
                    strXSL = "<?xml-stylesheet type=""text/xsl"" href=" _
                    & Chr(34) & .XSLfileName _
                    & Chr(34) & "?>"

                    ' Only the first 400 characters are searched, case-insensitively, for an
                    ' existing stylesheet instruction, so one placed further down is left in place
                    ' and a second one is added.
                    lngPos1 = InStr( _
                        UCase(Mid(rchTextBox.Text, 1, 400)), _
                        UCase("<?xml-stylesheet "))
                    If lngPos1 > 0 Then
                        lngPos2 = InStr(Mid(rchTextBox.Text, _
                            lngPos1), ">")
                        If lngPos2 > 0 Then

                            ' Removes the old instruction from "<" through ">" and also the one
                            ' character after it, unless that begins the next markup. Example: "<"
                            ' at 40 and ">" as character 30 of the rest puts ">" at 69, and the
                            ' text resumes at 71.
                            rchTextBox.Text = Mid(rchTextBox.Text, 1, _
                            lngPos1 - 1) _
                         & Mid(rchTextBox.Text, lngPos1 + lngPos2 + IIf(Mid(rchTextBox.Text, lngPos1 + lngPos2, 1) = "<", 0, 1))
                            rchTextBox.Modified = True
                        End If
                    End If

                    ' The new instruction goes right after the first ">" in the text, wrapped in
                    ' CR-LF pairs. When the document opens with an XML declaration, it therefore
                    ' lands just after that declaration.
                    lngPos1 = InStr(rchTextBox.Text, ">")
                    If lngPos1 > 0 Then
                        rchTextBox.Text = Mid(rchTextBox.Text, 1, lngPos1) & _
                        vbCrLf & strXSL & vbCrLf & Mid(rchTextBox.Text, _
                        lngPos1 + 1)
                        rchTextBox.Modified = True
                        ' Switches to the text tab so the inserted instruction is visible.
                        TabXML.SelectedTab = Tab1
                    End If
                End If
                ' Dispose runs only on the normal path; an exception jumps past it to the empty
                ' Catch.
                .Dispose()
            End With
        Catch oEx
        End Try
    End Sub

    Private Sub btnTreeXSL_Enter(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnTreeXSL.Enter

        btnTreeXSL.Image = AppImages.StringImage(AppImages.gifXSL1)

    End Sub

    Private Sub btnTreeXSL_Leave(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnTreeXSL.Leave

        btnTreeXSL.Image = AppImages.StringImage(AppImages.gifXSL)

    End Sub

    Private Sub btnTblDesign_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnTblDesign.Click, MenuGridDesign.Click

        ' Handles both the toolbar button and the grid menu item.
        SchemaTreeClicked = False
        ' The image ending in 0 shows while the grid has no DataMember.
        btnTblDesign.Image = _
        AppImages.StringImage(IIf( _
        DGXML.DataMember.ToString = String.Empty, AppImages.gifTblDesign0, _
        AppImages.gifTblDesign))

        Dim oTableDDlg As frmTableDesign
        Dim oEx As Exception

        Try
            ' The designer opens only when the grid has a DataMember, that is, when a table is
            ' bound to it.
            If DGXML.DataMember.ToString <> String.Empty Then
                oTableDDlg = New frmTableDesign

                With oTableDDlg
                    .TableName = DGXML.DataMember
                    .DBDataSet = XMLTrVw.DataSet
                    .ShowDialog()

                    ' After the modal dialog closes, either the schema assignment runs or, if the
                    ' table was changed, the grid is rebound.
                    If .AssignXSD2XML Then
                        AssignXSD2XML("Tab4")
                    Else
                        If .Updated Then
                            Modified = True
                            bOpenQuery = True 'FLAG FOR OPEN QUERY
                            ' Rebinding to the whole DataSet, then expanding the first row and
                            ' resetting sTablIndex to 0, puts the grid back at its top level after
                            ' a design change.
                            DGXML.DataSource = XMLTrVw.DataSet
                            DGXML.RowHeaderWidth = 10
                            DGXML.Refresh()
                            DGXML.Expand(0)
                            sTablIndex = 0
                        End If
                    End If
                End With
            End If
        Catch oEx
        End Try
    End Sub

    Private Sub btnNewTbl_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnNewTbl.Enter
        ' Unlike most buttons, the new-table button swaps images without any Tag check.
        btnNewTbl.Image = AppImages.StringImage(AppImages.gifNewTbl1)
    End Sub

    Private Sub btnNewTbl_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnNewTbl.Leave
        btnNewTbl.Image = AppImages.StringImage(AppImages.gifNewTbl)
    End Sub

    Private Sub btnTblDesign_Enter(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnTblDesign.Enter
        ' The highlighted image is shown only while a table is bound; otherwise the image ending
        ' in 0 stays.
        btnTblDesign.Image = _
        AppImages.StringImage(IIf( _
        DGXML.DataMember.ToString = String.Empty, AppImages.gifTblDesign0, _
        AppImages.gifTblDesign1))
    End Sub

    Private Sub btnTblDesign_Leave(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnTblDesign.Leave
        btnTblDesign.Image = _
        AppImages.StringImage(IIf( _
        DGXML.DataMember.ToString = String.Empty, AppImages.gifTblDesign0, _
        AppImages.gifTblDesign))
    End Sub

    ''' <summary>
    ''' Handles both the toolbar button and the grid menu item, in two modal steps: frmNewTable
    ''' collects a name and relation, then frmTableDesign opens with bCreateTable set.
    ''' </summary>
    Private Sub btnNewTable_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnNewTbl.Click, MenuGridAdd.Click

        Dim oNewTblDlg As frmNewTable
        Dim oTableDDlg As frmTableDesign
        Dim oEx As Exception

        Try
            oNewTblDlg = New frmNewTable
            oNewTblDlg.DBDataSet = XMLTrVw.DataSet
            oNewTblDlg.ShowDialog()

            ' The designer opens only when the first dialog reports success through Result.
            If oNewTblDlg.Result Then

                oTableDDlg = New frmTableDesign
                With oTableDDlg
                    .bCreateTable = True
                    .DBDataSet = XMLTrVw.DataSet
                    .TableName = oNewTblDlg.tblName
                    .Relation = oNewTblDlg.Relation
                    .ShowDialog()

                    If .AssignXSD2XML Then
                        AssignXSD2XML("Tab4")
                    Else
                        ' The same post-design steps as btnTblDesign_Click follow: mark the
                        ' document modified, set bOpenQuery, and rebind and expand the grid.
                        If .Updated Then
                            Modified = True
                            bOpenQuery = True 'FLAG FOR OPEN QUERY
                            DGXML.DataSource = XMLTrVw.DataSet
                            DGXML.RowHeaderWidth = 10
                            DGXML.Refresh()
                            DGXML.Expand(0)
                            sTablIndex = 0
                        End If
                    End If
                End With
            End If
        Catch oEx
        End Try
    End Sub
#End Region

End Class
End Namespace
