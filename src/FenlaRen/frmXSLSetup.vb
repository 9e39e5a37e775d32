' Lets the user edit the fonts, colours, border and cell spacing for an XML stylesheet, preview
' them as a sample HTML table, and on OK store them and save the stylesheet file. On load, the
' boxes and colour swatches are filled from clsDisplay. The font and colour buttons then edit the
' boxes through dlgFont and dlgColor, and both the preview and OK read the current box text rather
' than any earlier copy. OK copies every box into g-prefixed globals, writes each value to the
' Visual Basic settings store under RenmeVex and XSLSetup, and opens dlgSave, whose FileOk handler
' writes what ExtXSL returns to the chosen path. ProvideDrillArray and GetDrillArray flatten the
' column names of DBDataSet into RootColumnNames and RootColumnCounts, one row per root table.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace RenmeVex
Public Class frmXSLSetup
    ''' <summary>
    ''' Help, OK and Preview get their handlers here through AddHandler rather than a Handles
    ''' clause. They must be attached after InitializeComponent creates the buttons; attaching
    ''' earlier would find the button fields still Nothing and throw.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        AddHandler btnHelp.Click, AddressOf btnHelp_Click
        AddHandler btnOk.Click, AddressOf btnOk_Click
        AddHandler btnView.Click, AddressOf btnView_Click
    End Sub

    ''' <summary>
    ''' The data set whose table tree ProvideDrillArray flattens, filled by the caller before that
    ''' walk runs. If it is Nothing, the walk's For Each throws and its Catch leaves both root
    ''' arrays unfilled.
    ''' </summary>
    Public DBDataSet As System.Data.DataSet
    ''' <summary>
    ''' Name of the source XML file. OK derives the default stylesheet name from it by replacing its
    ''' last three characters with xsl.
    ''' </summary>
    Public XMLfileName As String
    ''' <summary>
    ''' Set to the chosen path only after dlgSave_FileOk has written and closed the file without
    ''' error, so a cancelled or failed save leaves it as it was.
    ''' </summary>
    Public XSLfileName As String
    Private GlobF As New GlobFunctions
    ''' <summary>
    ''' Indexed as (root, slot). Each row holds the flattened visible column names of one root table
    ''' followed by those of its descendants.
    ''' </summary>
    Private RootColumnNames As String(,)
    ''' <summary>
    ''' Column count for the matching row of RootColumnNames. Slots from this count onward in that
    ''' row are not part of that root's list.
    ''' </summary>
    Private RootColumnCounts As Integer()
    Private FNavFurther As Integer

    ''' <summary>
    ''' Each colour conversion has its own Try. If StringToColor rejects one string, only that panel
    ''' keeps its designer colour, and the remaining panels and every text box still load.
    ''' </summary>
    Private Sub frmXSLSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            pnlTitleFClr.BackColor = GlobF.StringToColor(clsDisplay.TitleFClr, True)
        Catch

        End Try
        Try
            pnlTitleBClr.BackColor = GlobF.StringToColor(clsDisplay.TitleBClr, True)
        Catch

        End Try
        Try
            pnlOddFClr.BackColor = GlobF.StringToColor(clsDisplay.OddRowFClr, True)
        Catch

        End Try
        Try
            pnlOddBClr.BackColor = GlobF.StringToColor(clsDisplay.OddRowBClr, True)
        Catch

        End Try
        Try
            pnlEvenFClr.BackColor = GlobF.StringToColor(clsDisplay.EvenRowFClr, True)
        Catch

        End Try
        Try
            pnlEvenBClr.BackColor = GlobF.StringToColor(clsDisplay.EvenRowBClr, True)
        Catch

        End Try
        Try
            pnlBorderClr.BackColor = GlobF.StringToColor(clsDisplay.BorderClr, True)
        Catch

        End Try
        Try
            pnlBgClr.BackColor = GlobF.StringToColor(clsDisplay.BgClr, True)
        Catch

        End Try
        Try
            pnlBorderClrLgt.BackColor = GlobF.StringToColor(clsDisplay.BorderLgtClr, True)
        Catch

        End Try
        Try
            pnlBorderClrDrk.BackColor = GlobF.StringToColor(clsDisplay.BorderDrkClr, True)
        Catch

        End Try
        ' The boxes get the raw strings, so a colour that the swatch could not show still appears
        ' as text and is saved unchanged on OK.
        txtbxTitleFont.Text = clsDisplay.TitleFont
        txtbxTitleFClr.Text = clsDisplay.TitleFClr
        txtbxTitleBClr.Text = clsDisplay.TitleBClr
        txtbxTitleStyle.Text = clsDisplay.TitleStyle
        txtbxTitleSize.Text = clsDisplay.TitleSize
        txtbxOddFont.Text = clsDisplay.OddRowFont
        txtbxOddFClr.Text = clsDisplay.OddRowFClr
        txtbxOddBClr.Text = clsDisplay.OddRowBClr
        txtbxOddStyle.Text = clsDisplay.OddRowStyle
        txtbxOddSize.Text = clsDisplay.OddRowSize
        txtbxEvenFont.Text = clsDisplay.EvenRowFont
        txtbxEvenFClr.Text = clsDisplay.EvenRowFClr
        txtbxEvenBClr.Text = clsDisplay.EvenRowBClr
        txtbxEvenStyle.Text = clsDisplay.EvenRowStyle
        txtbxEvenSize.Text = clsDisplay.EvenRowSize
        txtbxBgClr.Text = clsDisplay.BgClr
        txtbxBorderClr.Text = clsDisplay.BorderClr
        txtbxBorderClrLgt.Text = clsDisplay.BorderLgtClr
        txtbxBorderClrDrk.Text = clsDisplay.BorderDrkClr
        txtbxBorder.Text = clsDisplay.BorderSize
        txtbxCellP.Text = clsDisplay.CellPadding
        txtbxCellS.Text = clsDisplay.CellSpacing
        ' This box is saved on OK both as a Boolean global and as the text 1 or 0 under the key
        ' bReplaceChrMnemCode.
        chbxMnemonicCodes.Checked = clsDisplay.ReplaceMnemonicCodes
    End Sub

    'OK
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' OK has two outcomes. When RE is true, it only shows frmInstall and then closes, saving
        ' no style. Otherwise it copies the boxes to globals, writes the settings and offers to
        ' save the stylesheet.
        Dim FrmRegister1 As frmInstall
        If RE Then
            FrmRegister1 = New frmInstall()
            With FrmRegister1
                .curAppName = gAppName
                .frmNumber = "73567"
                .frmHeight = 1024
                .ShowDialog()
                ' Dispose follows ShowDialog because a form shown modally is hidden, not disposed,
                ' when it closes.
                .Dispose()
            End With
            Me.Close()
        Else

            ' The globals take the text exactly as typed, with no check that sizes, border width
            ' or cell spacing are numeric.
            gTitleFont = Me.txtbxTitleFont.Text
            gTitleFClr = txtbxTitleFClr.Text
            gTitleBClr = txtbxTitleBClr.Text
            gTitleStyle = txtbxTitleStyle.Text
            gTitleSize = txtbxTitleSize.Text
            gOddFont = txtbxOddFont.Text
            gOddFClr = txtbxOddFClr.Text
            gOddBClr = txtbxOddBClr.Text
            gOddStyle = txtbxOddStyle.Text
            gOddSize = txtbxOddSize.Text
            gEvenFont = txtbxEvenFont.Text
            gEvenFClr = txtbxEvenFClr.Text
            gEvenBClr = txtbxEvenBClr.Text
            gEvenStyle = txtbxEvenStyle.Text
            gEvenSize = txtbxEvenSize.Text

            gBgClr = txtbxBgClr.Text
            gBorderClr = txtbxBorderClr.Text
            gBorderClrLgt = txtbxBorderClrLgt.Text
            gBorderClrDrk = txtbxBorderClrDrk.Text
            gBorder = txtbxBorder.Text
            gCellP = txtbxCellP.Text
            gCellS = txtbxCellS.Text
            gReplaceMnemonicCodes = chbxMnemonicCodes.Checked
            ' Kept under the keys Form1_Load reads the style from at the next start.
            Dim SettingKeys() As String = {"TitleFont", "TitleFClr", "TitleBClr", "TitleStyle", "TitleSize", "OddFont", "OddFClr", "OddBClr", "OddStyle", "OddSize", "EvenFont", "EvenFClr", "EvenBClr", "EvenStyle", "EvenSize", "BgClr", "BorderClr", "BorderClrLgt", "BorderClrDrk", "BorderW", "CellP", "CellS"}
            ' Must list the boxes in the same order as SettingKeys, because the loop pairs key i
            ' with box i; txtbxBorder is stored under the key BorderW. The loop bound comes from
            ' SettingKeys.Length, so a shorter box list would throw at its first missing index.
            Dim SettingBoxes() As TextBox = {txtbxTitleFont, txtbxTitleFClr, txtbxTitleBClr, txtbxTitleStyle, txtbxTitleSize, txtbxOddFont, txtbxOddFClr, txtbxOddBClr, txtbxOddStyle, txtbxOddSize, txtbxEvenFont, txtbxEvenFClr, txtbxEvenBClr, txtbxEvenStyle, txtbxEvenSize, txtbxBgClr, txtbxBorderClr, txtbxBorderClrLgt, txtbxBorderClrDrk, txtbxBorder, txtbxCellP, txtbxCellS}
            For i As Integer = 0 To SettingKeys.Length - 1
                ' SaveSetting writes to the per-user Visual Basic program settings in the
                ' registry, under application RenmeVex and section XSLSetup, one value per key.
                SaveSetting("RenmeVex", "XSLSetup", SettingKeys(i), SettingBoxes(i).Text)
            Next
            ' The check box has no text, so it is stored outside the loop as the string 1 when
            ' checked and 0 when not.
            SaveSetting("RenmeVex", "XSLSetup", "bReplaceChrMnemCode", IIf(chbxMnemonicCodes.Checked, "1", "0"))
            Try

                ' Only the dialog is shown here. The file itself is written by dlgSave_FileOk,
                ' which fires when the user accepts a name; if the user cancels, nothing is
                ' written and the form still closes.
                With dlgSave
                    .Title = "Save XML Stylesheet"
                    ' Drops the last three characters of XMLfileName and appends xsl. For
                    ' data.xml, Len is 8, Mid$ keeps the first five characters, data., and the
                    ' default becomes gWorkDir followed by data.xsl. A name shorter than three
                    ' characters gives Mid$ a negative length, Mid$ throws, and the Catch skips
                    ' the dialog.
                    .FileName = gWorkDir & Mid$(XMLfileName, 1, Len(XMLfileName) - 3) & "xsl"
                    .Filter = "XML Stylesheet (*.xsl)|*.xsl"
                    .ShowDialog()
                End With
            Catch ex As Exception

            End Try
            Me.Close()
        End If


    End Sub
    'Help
    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Any failure in opening help is swallowed, so the form stays as it was and no message is
        ' shown.
        Try
            Dim RH As New HelpSystem
            RH.Activate("XSLdesignerinterface")
        Catch ex As Exception

        End Try
    End Sub
    'Preview
    Private Sub btnView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Builds a sample table from the current box text, not from the saved globals, so unsaved
        ' edits can be previewed without pressing OK.
        Dim intFile As Integer
        Dim intRow As Integer, intCol As Integer
        Dim intSeqn As Integer
        ' A fixed name in gWorkDir, so every preview replaces the same file.
        Dim strHTM As String = gWorkDir & "XSLView.htm"
        intFile = FreeFile()



        ' The file is opened in Append mode, so the old preview is deleted first; without this,
        ' each preview would add another table after the last one. A failed Kill, such as when no
        ' file exists yet, is ignored.
        Try : Kill(strHTM) : Catch ex As Exception : End Try
        'Generate HTML that reflects display

        Try
            FileOpen(intFile, strHTM, OpenMode.Append)

            PrintLine(intFile, "<HTML>")
            PrintLine(intFile, "<center>")
            ' Each box value goes between quote characters exactly as typed, so the values must
            ' not themselves contain a quote character for the attribute to stay intact.
            PrintLine(intFile, "<table  bgcolor=" & Chr(34) & txtbxBgClr.Text & Chr(34) & _
                                " border=" & Chr(34) & txtbxBorder.Text & Chr(34) & _
                                " bordercolor=" & Chr(34) & txtbxBorderClr.Text & Chr(34) & _
                                " bordercolorlight=" & Chr(34) & txtbxBorderClrLgt.Text & Chr(34) & _
                                " bordercolordark=" & Chr(34) & txtbxBorderClrDrk.Text & Chr(34) & _
                                " cellpadding=" & Chr(34) & txtbxCellP.Text & Chr(34) & _
                                " cellspacing=" & Chr(34) & txtbxCellS.Text & Chr(34) & ">")
            PrintLine(intFile, "<tr>")
            ' Header row of three cells in the title font, size and colours. Bold and italic come
            ' from a case-insensitive substring search of the style box, so the text Bold, Italic
            ' yields both tags, with B outside I.
            For intCol = 1 To 3
                PrintLine(intFile, "<td vAlign=" & Chr(34) & "top" & Chr(34) _
                                   & " align=" & Chr(34) & "left" & Chr(34) _
                                   & " STYLE=" & Chr(34) & "font-family: " & txtbxTitleFont.Text & _
                                     "; font-size: " & txtbxTitleSize.Text & "pt; background-color: " & txtbxTitleBClr.Text & "; color: " _
                                      & txtbxTitleFClr.Text & Chr(34) & ">")
                ' The cell text is First, Second or Third by column, wrapped in its style tags on
                ' one line.
                PrintLine(intFile, (IIf(InStr(UCase(txtbxTitleStyle.Text), "BOLD") > 0, "<B>", "")) _
                        + (IIf(InStr(UCase(txtbxTitleStyle.Text), "ITALIC") > 0, "<I>", "")) _
                        + (IIf(intCol = 1, "First", (IIf(intCol = 2, "Second", "Third")))) _
                        + (IIf(InStr(UCase(txtbxTitleStyle.Text), "ITALIC") > 0, "</I>", "")) _
                        + (IIf(InStr(UCase(txtbxTitleStyle.Text), "BOLD") > 0, "</B>", "")))
                PrintLine(intFile, "</td>")
            Next
            PrintLine(intFile, "</tr>")
            ' Ten body rows follow the header, each with three cells.
            For intRow = 1 To 10
                ' intRow Mod 2 is 1 on rows 1, 3, 5, 7 and 9, which take the odd-row settings, and
                ' 0 on rows 2, 4, 6, 8 and 10, which take the even-row settings.
                intSeqn = intRow Mod 2
                PrintLine(intFile, "<tr>")
                For intCol = 1 To 3
                    ' The background and text colours are joined inside a single IIf, so both
                    ' always come from the same row kind.
                    PrintLine(intFile, "<td vAlign=" + Chr(34) + "top" + Chr(34) _
                              + " align=" + Chr(34) + "left" + Chr(34) _
                              + " STYLE=" + Chr(34) + "font-family: " + IIf(intSeqn = 1, txtbxOddFont.Text, txtbxEvenFont.Text) _
                              + "; font-size: " + IIf(intSeqn = 1, txtbxOddSize.Text, txtbxEvenSize.Text) _
                              + "pt; background-color: " + IIf(intSeqn = 1, (txtbxOddBClr.Text & "; color: " & txtbxOddFClr.Text), (txtbxEvenBClr.Text & "; color: " & txtbxEvenFClr.Text)) _
                              + Chr(34) + ">")
                    PrintLine(intFile, (IIf(InStr(UCase(IIf(intSeqn = 1, txtbxOddStyle.Text, txtbxEvenStyle.Text)), "ITALIC") > 0, "<I>", "")) _
                             + (IIf(InStr(UCase(IIf(intSeqn = 1, txtbxOddStyle.Text, txtbxEvenStyle.Text)), "BOLD") > 0, "<B>", "")))
                    ' Fixed sample text, one string per column. It does not come from DBDataSet.
                    PrintLine(intFile, (IIf(intCol = 1, "1AaAaAaAaAaA", (IIf(intCol = 2, "2BbBbBbBbBbBb", "3cCcCcCCccc")))))
                    PrintLine(intFile, (IIf(InStr(UCase(IIf(intSeqn = 1, txtbxOddStyle.Text, txtbxEvenStyle.Text)), "BOLD") > 0, "</B>", "")) _
                             + (IIf(InStr(UCase(IIf(intSeqn = 1, txtbxOddStyle.Text, txtbxEvenStyle.Text)), "ITALIC") > 0, "</I>", "")))
                    PrintLine(intFile, "</td>")
                Next

                PrintLine(intFile, "</tr>")
            Next
            PrintLine(intFile, "</table>")
            PrintLine(intFile, "</center>")
            PrintLine(intFile, "</HTML>")
            FileClose(intFile)
        Catch ex As Exception
            ' A write failure closes the file and returns before the viewer is launched, so a
            ' partly written preview is left on disk but not opened.
            FileClose(intFile)
            Exit Sub
        End Try

        'this is where the generated HTML is viewed
        Process.Start("file:///" + strHTM)

    End Sub

    ''' <summary>
    ''' Shows the picker button that belongs to the box named txtbxName and hides the other twelve.
    ''' The name must match a box's Name exactly; any other name hides all thirteen buttons.
    ''' </summary>
    Private Sub txtbxEnter(ByVal txtbxName As String)
        'show only a single button - not multiple ones - for each text field
        btnTitleFont.Visible = (txtbxName = "txtbxTitleFont")
        btnTitleFClr.Visible = (txtbxName = "txtbxTitleFClr")
        btnTitleBClr.Visible = (txtbxName = "txtbxTitleBClr")
        btnOddFont.Visible = (txtbxName = "txtbxOddFont")
        btnOddFClr.Visible = (txtbxName = "txtbxOddFClr")
        btnOddBClr.Visible = (txtbxName = "txtbxOddBClr")
        btnEvenFont.Visible = (txtbxName = "txtbxEvenFont")
        btnEvenFClr.Visible = (txtbxName = "txtbxEvenFClr")
        btnEvenBClr.Visible = (txtbxName = "txtbxEvenBClr")
        btnBgClr.Visible = (txtbxName = "txtbxBgClr")
        btnBorderClr.Visible = (txtbxName = "txtbxBorderClr")
        btnBorderClrLgt.Visible = (txtbxName = "txtbxBorderClrLgt")
        btnBorderClrDrk.Visible = (txtbxName = "txtbxBorderClrDrk")
    End Sub

    ''' <summary>
    ''' Closes without touching the globals or the stored settings, so any edits in the boxes are
    ''' dropped.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnTitleFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTitleFont.Click
        ' Seeds the dialog from the current box values. CInt throws on a size box that is empty or
        ' not numeric, and no Try surrounds this line.
        dlgFont.Font = New System.Drawing.Font(txtbxTitleFont.Text, CInt(txtbxTitleSize.Text), DBTreeView.FontValue(txtbxTitleStyle.Text))
        ' On Cancel the boxes keep their text: the seeded font may carry another name, that of
        ' the font that stands in for a family not installed. On OK the size is rounded by CInt,
        ' for example 10.5 becomes 10 and 11.5 becomes 12.
        If dlgFont.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxTitleFont.Text = dlgFont.Font.Name
            ' FontStyle.ToString gives names like "Bold" or "Bold, Italic". DBTreeView.FontValue reads
            ' this box back by searching for those words, case-insensitively.
            txtbxTitleStyle.Text = dlgFont.Font.Style.ToString()
            txtbxTitleSize.Text = CStr(CInt(dlgFont.Font.Size))
        End If
    End Sub

    ''' <summary>
    ''' Also runs on clicks on the swatch panel. For an unnamed colour, Color.Name is the lowercase
    ''' hex ARGB value; an opaque one starts with ff, which is cut off, so ff336699 is stored as
    ''' 336699. Any other name, such as a known colour name or a translucent value, is stored whole.
    ''' </summary>
    Private Sub btnTitleFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTitleFClr.Click, pnlTitleFClr.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxTitleFClr.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            ' The swatch takes the full colour, alpha included, while the box holds the shortened
            ' text that is saved and previewed.
            pnlTitleFClr.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Same conversion and swatch update as the title foreground handler, applied to the title
    ''' background box.
    ''' </summary>
    Private Sub btnTitleBClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTitleBClr.Click, pnlTitleBClr.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxTitleBClr.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlTitleBClr.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Seeds and reads back the odd-row font the same way as the title font handler, including the
    ''' CInt rounding of the size and the throw on a non-numeric size.
    ''' </summary>
    Private Sub btnOddFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOddFont.Click
        dlgFont.Font = New System.Drawing.Font(txtbxOddFont.Text, CInt(txtbxOddSize.Text), DBTreeView.FontValue(txtbxOddStyle.Text))
        If dlgFont.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxOddFont.Text = dlgFont.Font.Name
            txtbxOddStyle.Text = dlgFont.Font.Style.ToString()
            txtbxOddSize.Text = CStr(CInt(dlgFont.Font.Size))
        End If
    End Sub

    ''' <summary>
    ''' Same colour conversion as the title handlers, applied to the odd-row text colour and its
    ''' swatch.
    ''' </summary>
    Private Sub btnOddFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOddFClr.Click, pnlOddFClr.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxOddFClr.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlOddFClr.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Same colour conversion, applied to the odd-row background box and swatch.
    ''' </summary>
    Private Sub btnOddBClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOddBClr.Click, pnlOddBClr.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxOddBClr.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlOddBClr.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Seeds and reads back the even-row font the same way as the title and odd-row font handlers.
    ''' </summary>
    Private Sub btnEvenFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEvenFont.Click
        dlgFont.Font = New System.Drawing.Font(txtbxEvenFont.Text, CInt(txtbxEvenSize.Text), DBTreeView.FontValue(txtbxEvenStyle.Text))
        If dlgFont.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxEvenFont.Text = dlgFont.Font.Name
            txtbxEvenStyle.Text = dlgFont.Font.Style.ToString()
            txtbxEvenSize.Text = CStr(CInt(dlgFont.Font.Size))
        End If
    End Sub

    ''' <summary>
    ''' Same colour conversion, applied to the even-row text colour and its swatch.
    ''' </summary>
    Private Sub btnEvenFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEvenFClr.Click, pnlEvenFClr.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxEvenFClr.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlEvenFClr.BackColor = dlgColor.Color
        End If
    End Sub

    Private Sub btnEvenBClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEvenBClr.Click, pnlEvenBClr.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxEvenBClr.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlEvenBClr.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Same colour conversion, applied to the table background, which the preview writes as the
    ''' table's bgcolor attribute.
    ''' </summary>
    Private Sub btnBgClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBgClr.Click, pnlBgClr.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxBgClr.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlBgClr.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Same colour conversion for the main border colour. The light and dark handlers below each
    ''' fill their own attribute of the preview table.
    ''' </summary>
    Private Sub btnBorderClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBorderClr.Click, pnlBorderClr.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxBorderClr.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlBorderClr.BackColor = dlgColor.Color
        End If
    End Sub

    Private Sub btnBorderClrLgt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBorderClrLgt.Click, pnlBorderClrLgt.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxBorderClrLgt.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlBorderClrLgt.BackColor = dlgColor.Color
        End If
    End Sub

    Private Sub btnBorderClrDrk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBorderClrDrk.Click, pnlBorderClrDrk.Click
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtbxBorderClrDrk.Text = CStr(IIf(VB.Mid(dlgColor.Color.Name, 1, 2) = "ff", VB.Mid(dlgColor.Color.Name, 3), dlgColor.Color.Name))
            pnlBorderClrDrk.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Each of these Enter handlers passes its own control name, read late-bound under Option
    ''' Strict Off, so that only its matching picker button shows.
    ''' </summary>
    Private Sub txtbxTitleFont_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxTitleFont.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxTitleFClr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxTitleFClr.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxTitleBClr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxTitleBClr.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxOddFont_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxOddFont.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxOddFClr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxOddFClr.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxOddBClr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxOddBClr.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxEvenFont_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxEvenFont.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxEvenFClr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxEvenFClr.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxEvenBClr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxEvenBClr.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxBorderClr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxBorderClr.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxBorderClrLgt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxBorderClrLgt.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxBorderClrDrk_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxBorderClrDrk.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub

    Private Sub txtbxBgClr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxBgClr.Enter
        txtbxEnter(CStr(eventSender.Name))
    End Sub
    ''' <summary>
    ''' Maps a style string to a FontStyle by case-insensitive substring search. Both words give
    ''' Bold Or Italic, one word gives that flag alone, and anything else, including Underline or an
    ''' empty string, gives Regular; for example, bold, underline gives Bold.
    ''' </summary>
    Private Function GetStyle(ByVal myStyle As String) As System.Drawing.FontStyle
        If InStr(UCase(myStyle), "BOLD") > 0 And InStr(UCase(myStyle), "ITALIC") > 0 Then
            GetStyle = Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic
        ElseIf InStr(UCase(myStyle), "BOLD") > 0 Then
            GetStyle = Drawing.FontStyle.Bold
        ElseIf InStr(UCase(myStyle), "ITALIC") > 0 Then
            GetStyle = Drawing.FontStyle.Italic
        Else
            GetStyle = Drawing.FontStyle.Regular
        End If
    End Function

    ''' <summary>
    ''' F1 presses Help, Escape closes the form without saving, and Enter presses OK. The three Ifs
    ''' are separate but test one KeyCode, so at most one runs for each key.
    ''' </summary>
    Private Sub txtbxTitleFont_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxTitleFont.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub
    Private Sub txtbxTitleFClr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxTitleFClr.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The style box shares the same key map, so pressing Enter here saves whatever style text has
    ''' been typed.
    ''' </summary>
    Private Sub txtbxTitleStyle_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxTitleStyle.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Size boxes take the same keys. A size typed here is not checked until a font dialog or the
    ''' preview uses it.
    ''' </summary>
    Private Sub txtbxTitleSize_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxTitleSize.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxTitleBClr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxTitleBClr.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxOddFont_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxOddFont.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxOddFClr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxOddFClr.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxOddBClr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxOddBClr.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxOddStyle_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxOddStyle.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxOddSize_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxOddSize.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxEvenFont_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxEvenFont.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxEvenFClr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxEvenFClr.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxEvenBClr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxEvenBClr.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxEvenStyle_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxEvenStyle.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxEvenSize_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxEvenSize.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxBorderClr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxBorderClr.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxBorderClrLgt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxBorderClrLgt.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxBorderClrDrk_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxBorderClrDrk.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxBgClr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxBgClr.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The border, cell padding and cell spacing boxes have no picker button, but they share the
    ''' same F1, Escape and Enter handling.
    ''' </summary>
    Private Sub txtbxBorder_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxBorder.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxCellP_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxCellP.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    Private Sub txtbxCellS_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtbxCellS.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The check box takes the same keys, so Enter on it runs OK and saves every box.
    ''' </summary>
    Private Sub chbxMnemonicCodes_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chbxMnemonicCodes.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Same key map as the per-control handlers, but it has no Handles clause, so it runs only for
    ''' controls it is attached to with AddHandler.
    ''' </summary>
    Private Sub txtbx_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            btnHelp.PerformClick()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user accepts a name in dlgSave. It writes what ExtXSL returns to that path and
    ''' then records the path in XSLfileName.
    ''' </summary>
    Private Sub dlgSave_FileOk(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles dlgSave.FileOk
        Dim fn As Integer

        Try
            fn = FreeFile()

            ' The old file is deleted first because Binary mode opens an existing file without
            ' truncating it, so a shorter new stylesheet would otherwise leave the old file's tail
            ' after it. A failed delete, such as when no file exists yet, is ignored.
            Try
                Kill(Me.dlgSave.FileName)
            Catch ex As Exception

            End Try

            ' The file number is taken again just before FileOpen. This is the number used for the
            ' write and for the FileClose in the Catch.
            fn = FreeFile()
            FileOpen(fn, dlgSave.FileName, OpenMode.Binary)
            FilePut(fn, ExtXSL())

            FileClose(fn)
            ' Reached only if the write and close both succeed.
            XSLfileName = dlgSave.FileName
        Catch ex As Exception
            ' The user is told, and the save dialog stays open for another name or folder.
            FileClose(fn)
            MessageBox.Show(ex.Message, Glob.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            eventArgs.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Builds one row of RootColumnNames for each root table, meaning a table with no parent
    ''' relation. The row holds the root's visible column names followed by those of its child
    ''' tables, depth first. RootColumnCounts gets the column count for that row. Example: a root
    ''' "order" with columns id and date, and a child "item" with name and qty, gives the row id,
    ''' date, name, qty and a count of 4.
    ''' </summary>
    Private Sub ProvideDrillArray()
        Dim dtTbl As Data.DataTable
        Dim dcCol As Data.DataColumn
        Dim RootCntr, ColCntr As Integer
        Dim excp As Exception
        Try
            RootCntr = 0
            ' RootColumnNames and RootColumnCounts must already be sized for the number of root
            ' tables and the widest flattened row. An index out of range throws. The Catch then
            ' ends the whole walk and leaves earlier rows filled and later rows untouched.
            For Each dtTbl In DBDataSet.Tables
                ' A table with no parent relation is a root. Roots take rows in the order they
                ' appear in DBDataSet.Tables.
                If dtTbl.ParentRelations.Count = 0 Then
                    ColCntr = 0
                    For Each dcCol In dtTbl.Columns
                        ' Columns mapped as Hidden are skipped and take no slot, so slot numbers
                        ' count visible columns only.
                        If dcCol.ColumnMapping <> System.Data.MappingType.Hidden Then
                            RootColumnNames(RootCntr, ColCntr) = dcCol.ColumnName
                            ColCntr += 1
                        End If
                    Next dcCol
                    ' Only roots advance RootCntr. Child tables are folded into their root's row
                    ' by GetDrillArray and never get a row of their own.
                    RootColumnCounts(RootCntr) = GetDrillArray(dtTbl, ColCntr, RootCntr)
                    RootCntr += 1
                End If
            Next dtTbl
        Catch excp

        End Try
    End Sub
    ''' <summary>
    ''' Appends the visible columns of every child table of parTbl to row rootCntr, starting at slot
    ''' colCntr. It returns the next free slot. colCntr is passed ByVal, so the caller only sees the
    ''' advance through the return value.
    ''' </summary>
    Private Function GetDrillArray(ByVal parTbl As Data.DataTable, ByVal colCntr As Integer, ByVal rootCntr As Integer) As Integer
        Dim dtRel As DataRelation
        Dim dcCol As Data.DataColumn
        Dim excp As Exception
        Try
            ' Children are visited in ChildRelations order, and each child's descendants are
            ' appended before its next sibling. For order with children item and payment, where
            ' item has a child detail, the row reads order's columns, then item's, detail's and
            ' payment's. A child reached through two relations from the same parent is appended
            ' twice.
            For Each dtRel In parTbl.ChildRelations
                For Each dcCol In dtRel.ChildTable.Columns
                    If dcCol.ColumnMapping <> System.Data.MappingType.Hidden Then
                        RootColumnNames(rootCntr, colCntr) = dcCol.ColumnName
                        colCntr += 1
                    End If
                Next dcCol
                ' The recursive call returns the next free slot, which becomes the starting slot
                ' for the following sibling.
                colCntr = GetDrillArray(dtRel.ChildTable, colCntr, rootCntr)
            Next dtRel
            ' If a write falls outside RootColumnNames, the Catch skips this assignment, so the
            ' function returns 0, the default for Integer.
            GetDrillArray = colCntr
        Catch excp

        End Try
    End Function
End Class
End Namespace
