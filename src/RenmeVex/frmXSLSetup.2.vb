Namespace RenmeVex
Partial Public Class frmXSLSetup
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"
    'Load
    Private Sub frmXSLSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Each colour has its own Try, so a stored string that StringToColor rejects leaves only
        ' that panel at its designer colour and the rest still load.
        Dim tmpClr As Color
        Try
            pnlTitleFClr.BackColor = StringToColor(gTitleFClr, True)
        Catch ex As Exception
        End Try
        Try
            pnlTitleBClr.BackColor = StringToColor(gTitleBClr, True)
        Catch ex As Exception

        End Try
        Try
            pnlOddFClr.BackColor = StringToColor(gOddFClr, True)
        Catch ex As Exception

        End Try
        Try
            pnlOddBClr.BackColor = StringToColor(gOddBClr, True)
        Catch ex As Exception

        End Try
        Try
            pnlEvenFClr.BackColor = StringToColor(gEvenFClr, True)
        Catch ex As Exception

        End Try
        Try
            pnlEvenBClr.BackColor = StringToColor(gEvenBClr, True)
        Catch ex As Exception

        End Try
        Try
            pnlBorderClr.BackColor = StringToColor(gBorderClr, True)
        Catch ex As Exception

        End Try
        Try
            pnlBgClr.BackColor = StringToColor(gBgClr, True)
        Catch ex As Exception

        End Try
        Try
            pnlBorderClrLgt.BackColor = StringToColor(gBorderClrLgt, True)
        Catch ex As Exception

        End Try
        Try
            pnlBorderClrDrk.BackColor = StringToColor(gBorderClrDrk, True)
        Catch ex As Exception

        End Try
        ' The text boxes receive the raw stored strings even when the matching panel colour failed
        ' to load.
        txtbxTitleFont.Text = gTitleFont
        txtbxTitleFClr.Text = gTitleFClr
        txtbxTitleBClr.Text = gTitleBClr
        txtbxTitleStyle.Text = gTitleStyle
        txtbxTitleSize.Text = gTitleSize

        txtbxOddFont.Text = gOddFont
        txtbxOddFClr.Text = gOddFClr
        txtbxOddBClr.Text = gOddBClr
        txtbxOddStyle.Text = gOddStyle
        txtbxOddSize.Text = gOddSize

        txtbxEvenFont.Text = gEvenFont
        txtbxEvenFClr.Text = gEvenFClr
        txtbxEvenBClr.Text = gEvenBClr
        txtbxEvenStyle.Text = gEvenStyle
        txtbxEvenSize.Text = gEvenSize
        txtbxBgClr.Text = gBgClr
        txtbxBorderClr.Text = gBorderClr
        txtbxBorderClrLgt.Text = gBorderClrLgt
        txtbxBorderClrDrk.Text = gBorderClrDrk
        txtbxBorder.Text = gBorder
        txtbxCellP.Text = gCellP
        txtbxCellS.Text = gCellS
        chbx.Checked = gBulkIns

    End Sub
    'OK
    Private Sub frmXSLSetup_OK(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim FrmRegister1 As frmRegister
        ' When RE is set, the form closes without copying any field back into the globals.
        If RE Then
            FrmRegister1 = New frmRegister()
            With FrmRegister1
                .curAppName = gAppName
                .frmNumber = "73567"
                .frmHeight = 1024
                .ShowDialog()
                .Dispose()
            End With
            Me.Close()
        Else

            ' The globals are written before the save dialog is shown, so the new settings are
            ' kept even if that dialog fails or is cancelled.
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
            gBulkIns = chbx.Checked
            ' Any exception from building the file name or showing the dialog is swallowed, and
            ' the form still closes.
            Try

                With dlgSave
                    .Title = "Save XML Stylesheet"
                    ' Drops the last three characters of XMLfileName and appends "xsl", so
                    ' "orders.xml" becomes "orders.xsl". gWorkDir is joined without a separator
                    ' and must already end with one. A name shorter than three characters gives
                    ' Mid$ a negative length, which throws, so no save dialog appears.
                    .FileName = gWorkDir & Mid$(XMLfileName, 1, Len(XMLfileName) - 3) & "xsl"
                    .Filter = "XML Stylesheet (*.xsl)|*.xsl"
                    .ShowDialog()
                End With
            Catch ex As Exception

            End Try
            Me.Close()
        End If


    End Sub
    'Cancel
    Private Sub frmXSLSetup_Cancel(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Close()

    End Sub
    'Help
    Private Sub frmXSLSetup_Help(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' Any failure to open help is ignored so the dialog stays usable.
            Dim RH As New RenmeVex.HelpSystem
            RH.Activate("XSLdesignerinterface")
        Catch ex As Exception

        End Try
    End Sub

    'Preview
    Private Sub frmXSLSetup_Preview(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim intFile As Integer
        Dim intRow As Integer, intCol As Integer
        Dim intSeqn As Integer
        ' gWorkDir is concatenated directly, so it must end with a path separator.
        Dim strHTM As String = gWorkDir & "XSLView.htm"
        ' FreeFile returns a file number not currently open.
        intFile = FreeFile()



        ' FileOpen below uses Append, so the old preview must be deleted first or each preview
        ' would add another document to the same file. Kill throws when the file is missing, which
        ' is ignored.
        Try : Kill(strHTM) : Catch ex As Exception : End Try
        'Generate HTML that reflects display

        Try
            FileOpen(intFile, strHTM, OpenMode.Append)

            PrintLine(intFile, "<HTML>")
            PrintLine(intFile, "<center>")
            ' Field values go into the attributes exactly as typed, so the preview shows what the
            ' stored settings would produce.
            PrintLine(intFile, "<table  bgcolor=" & Chr(34) & txtbxBgClr.Text & Chr(34) & _
                                " border=" & Chr(34) & txtbxBorder.Text & Chr(34) & _
                                " bordercolor=" & Chr(34) & txtbxBorderClr.Text & Chr(34) & _
                                " bordercolorlight=" & Chr(34) & txtbxBorderClrLgt.Text & Chr(34) & _
                                " bordercolordark=" & Chr(34) & txtbxBorderClrDrk.Text & Chr(34) & _
                                " cellpadding=" & Chr(34) & txtbxCellP.Text & Chr(34) & _
                                " cellspacing=" & Chr(34) & txtbxCellS.Text & Chr(34) & ">")
            PrintLine(intFile, "<tr>")
            ' The header row always has three cells, labelled First, Second and Third.
            For intCol = 1 To 3
                PrintLine(intFile, "<td vAlign=" & Chr(34) & "top" & Chr(34) _
                                   & " align=" & Chr(34) & "left" & Chr(34) _
                                   & " STYLE=" & Chr(34) & "font-family: " & txtbxTitleFont.Text & _
                                     "; font-size: " & txtbxTitleSize.Text & "pt; background-color: " & txtbxTitleBClr.Text & "; color: " _
                                      & txtbxTitleFClr.Text & Chr(34) & ">")
                ' The style text is matched case-insensitively, so "Bold, Italic" from the font
                ' dialog turns on both. Tags close in reverse order of opening so they stay
                ' nested.
                PrintLine(intFile, (IIf(InStr(UCase(txtbxTitleStyle.Text), "BOLD") > 0, "<B>", "")) _
                        + (IIf(InStr(UCase(txtbxTitleStyle.Text), "ITALIC") > 0, "<I>", "")) _
                        + (IIf(intCol = 1, "First", (IIf(intCol = 2, "Second", "Third")))) _
                        + (IIf(InStr(UCase(txtbxTitleStyle.Text), "ITALIC") > 0, "</I>", "")) _
                        + (IIf(InStr(UCase(txtbxTitleStyle.Text), "BOLD") > 0, "</B>", "")))
                PrintLine(intFile, "</td>")
            Next
            PrintLine(intFile, "</tr>")
            ' Ten sample rows, so both odd and even styling appear five times.
            For intRow = 1 To 10
                ' intSeqn is 1 for rows 1, 3, 5, 7 and 9, which take the odd settings, and 0 for
                ' the even rows.
                intSeqn = intRow Mod 2
                PrintLine(intFile, "<tr>")
                For intCol = 1 To 3
                    PrintLine(intFile, "<td vAlign=" + Chr(34) + "top" + Chr(34) _
                              + " align=" + Chr(34) + "left" + Chr(34) _
                              + " STYLE=" + Chr(34) + "font-family: " + IIf(intSeqn = 1, txtbxOddFont.Text, txtbxEvenFont.Text) _
                              + "; font-size: " + IIf(intSeqn = 1, txtbxOddSize.Text, txtbxEvenSize.Text) _
                              + "pt; background-color: " + IIf(intSeqn = 1, (txtbxOddBClr.Text & "; color: " & txtbxOddFClr.Text), (txtbxEvenBClr.Text & "; color: " & txtbxEvenFClr.Text)) _
                              + Chr(34) + ">")
                    PrintLine(intFile, (IIf(InStr(UCase(IIf(intSeqn = 1, txtbxOddStyle.Text, txtbxEvenStyle.Text)), "ITALIC") > 0, "<I>", "")) _
                             + (IIf(InStr(UCase(IIf(intSeqn = 1, txtbxOddStyle.Text, txtbxEvenStyle.Text)), "BOLD") > 0, "<B>", "")))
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
            ' On any write failure the file number is released and the browser is not started.
            FileClose(intFile)
            Exit Sub
        End Try

        'this is where the generated HTML is viewed
        Process.Start("file:///" + strHTM)

    End Sub

    'Title Font selection
    Private Sub btnFTitle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' CInt requires the size box to hold a number. Any other text throws here before the
        ' dialog opens.
        dlgFont.Font = New Font(txtbxTitleFont.Text, CInt(txtbxTitleSize.Text), strToFontStyle(txtbxTitleStyle.Text))
        ' The dialog result is not checked. On Cancel, Font still holds the font built above, so
        ' the fields are rewritten from it.
        dlgFont.ShowDialog()
        txtbxTitleFont.Text = dlgFont.Font.Name
        ' Style.ToString gives text such as "Bold, Italic", which the preview matches on "BOLD"
        ' and "ITALIC".
        txtbxTitleStyle.Text = dlgFont.Font.Style.ToString
        ' CInt rounds the point size to a whole number, with halves going to the even value: 9.75
        ' becomes 10, and 10.5 becomes 10.
        txtbxTitleSize.Text = CInt(dlgFont.Font.Size)
    End Sub
    'Title Foreground Color selection
    Private Sub btnFTitleFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            ' For a colour with no known name, Color.Name is eight ARGB hex digits. An opaque
            ' colour starts with "ff", which is stripped: RGB(26,43,60) gives "ff1a2b3c" and then
            ' "1a2b3c". Known names such as "Red" start with a capital letter, so they never match
            ' and stay as they are.
            Me.txtbxTitleFClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlTitleFClr.BackColor = dlgColor.Color
        End If
    End Sub
    'Title background color
    Private Sub btnFTitleBClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxTitleBClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlTitleBClr.BackColor = dlgColor.Color
        End If
    End Sub
    'Odd Font selection
    Private Sub btnFOdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Same rules as the title font: the size text must be numeric, and a cancelled dialog
        ' rewrites the fields from the font built here.
        dlgFont.Font = New Font(txtbxOddFont.Text, CInt(txtbxOddSize.Text), strToFontStyle(txtbxOddStyle.Text))
        dlgFont.ShowDialog()
        txtbxOddFont.Text = dlgFont.Font.Name
        txtbxOddStyle.Text = dlgFont.Font.Style.ToString
        txtbxOddSize.Text = CInt(dlgFont.Font.Size)
    End Sub
    'Odd Foreground Color selection
    Private Sub btnFOddFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxOddFClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlOddFClr.BackColor = dlgColor.Color
        End If
    End Sub
    'Odd background color
    Private Sub btnFOddBClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxOddBClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlOddBClr.BackColor = dlgColor.Color
        End If
    End Sub
    'Even Font selection
    Private Sub btnFEven_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Same rules as the title font: the size text must be numeric, and a cancelled dialog
        ' rewrites the fields from the font built here.
        dlgFont.Font = New Font(txtbxEvenFont.Text, CInt(txtbxEvenSize.Text), strToFontStyle(txtbxEvenStyle.Text))
        dlgFont.ShowDialog()
        txtbxEvenFont.Text = dlgFont.Font.Name
        txtbxEvenStyle.Text = dlgFont.Font.Style.ToString
        txtbxEvenSize.Text = CInt(dlgFont.Font.Size)
    End Sub
    'Even Foreground Color selection
    Private Sub btnFEvenFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxEvenFClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlEvenFClr.BackColor = dlgColor.Color
        End If
    End Sub
    'Even background color
    Private Sub btnFEvenBClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxEvenBClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlEvenBClr.BackColor = dlgColor.Color
        End If
    End Sub
    'table background color selection
    Private Sub btnTblBgClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxBgClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlBgClr.BackColor = dlgColor.Color
        End If
    End Sub
    'table border color selection
    Private Sub btnTblBorderClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxBorderClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlBorderClr.BackColor = dlgColor.Color
        End If
    End Sub
    'table border color lght selection
    Private Sub btnTblBorderClrLgt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxBorderClrLgt.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlBorderClrLgt.BackColor = dlgColor.Color
        End If
    End Sub
    'table border color drk selection
    Private Sub btnTblBorderClrDrk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            Me.txtbxBorderClrDrk.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlBorderClrDrk.BackColor = dlgColor.Color
        End If
    End Sub
    Private Sub FontNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' sender is typed as Object, so Name is resolved at run time. The sender must expose a
        ' Name member.
        SetColor(sender.Name)
    End Sub
    Private Sub ColorNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' sender is typed as Object, so Name is resolved at run time. The sender must expose a
        ' Name member.
        SetColor(sender.Name)
    End Sub
#End Region

End Class
End Namespace
