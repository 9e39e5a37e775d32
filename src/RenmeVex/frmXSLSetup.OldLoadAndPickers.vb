' Loads the stored table-style settings into a setup form and lets the user change them with font
' and color pickers. On load, each color swatch panel is painted from a global color string, and
' each text box is filled from its matching global value. The font handlers build the font
' dialog's starting font from the name, size and style text boxes, then write the dialog's font
' back into those boxes. The color handlers write the picked color into both a text box and its
' swatch panel. The picker handlers change only the form's controls and never the globals.
Namespace RenmeVex
Partial Public Class frmXSLSetup
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"
    'Load
    Private Sub frmXSLSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim tmpClr As Color
        ' Each swatch is parsed in its own Try with an empty Catch, so an unparsable global leaves
        ' that panel as it was and the remaining swatches and text boxes still load.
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
        ' The text boxes get the raw global strings, so a color that failed to parse above still
        ' shows here as it was stored.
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
        ' The checkbox is set directly from the global flag.
        chbxMnemonicCodes.Checked = gReplaceMnemonicCodes

    End Sub
    'Cancel
    Private Sub frmXSLSetup_Cancel(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' This only closes the form and copies nothing from the controls back to the globals.
        Me.Close()

    End Sub

    'Title Font selection
    Private Sub btnFTitle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' CInt raises on size text that is not numeric, such as an empty box, and with no Try here
        ' the error leaves the handler before the dialog opens.
        dlgFont.Font = New Font(txtbxTitleFont.Text, CInt(txtbxTitleSize.Text), strToFontStyle(txtbxTitleStyle.Text))
        ' The dialog result is not checked. On Cancel the dialog keeps the font assigned above, so
        ' the boxes are refilled with that same font's values.
        dlgFont.ShowDialog()
        txtbxTitleFont.Text = dlgFont.Font.Name
        ' Style.ToString gives enum flag names such as "Bold, Italic", which is the text
        ' strToFontStyle receives on the next click.
        txtbxTitleStyle.Text = dlgFont.Font.Style.ToString
        ' CInt rounds a fractional point size to the nearest even integer, so 10.5 becomes 10 and
        ' 11.5 becomes 12.
        txtbxTitleSize.Text = CInt(dlgFont.Font.Size)
    End Sub
    'Title Foreground Color selection
    Private Sub btnFTitleFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The text box and swatch change only when the user confirms with OK.
        If dlgColor.ShowDialog() = DialogResult.OK Then
            ' For a color built from ARGB values, Name is eight lowercase hex digits with alpha
            ' first. Dropping a leading "ff" turns an opaque "ff1a2b3c" into "1a2b3c". A
            ' translucent "801a2b3c" or a named color such as "Red" is kept whole.
            Me.txtbxTitleFClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            ' The swatch takes the Color itself, so it shows the exact pick even when the text was
            ' shortened.
            Me.pnlTitleFClr.BackColor = dlgColor.Color
        End If
    End Sub
    'Title background color
    Private Sub btnFTitleBClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            ' This uses the same alpha trimming as the title foreground handler.
            Me.txtbxTitleBClr.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlTitleBClr.BackColor = dlgColor.Color
        End If
    End Sub
    'Odd Font selection
    Private Sub btnFOdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' This follows the same flow as the title font handler, using the odd-row boxes, with the
        ' same unchecked result and size rounding.
        dlgFont.Font = New Font(txtbxOddFont.Text, CInt(txtbxOddSize.Text), strToFontStyle(txtbxOddStyle.Text))
        dlgFont.ShowDialog()
        txtbxOddFont.Text = dlgFont.Font.Name
        txtbxOddStyle.Text = dlgFont.Font.Style.ToString
        txtbxOddSize.Text = CInt(dlgFont.Font.Size)
    End Sub
    'Odd Foreground Color selection
    Private Sub btnFOddFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            ' Odd-row colors are trimmed in the same way as the title colors.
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
        ' Even-row fonts repeat the same round trip through the font dialog.
        dlgFont.Font = New Font(txtbxEvenFont.Text, CInt(txtbxEvenSize.Text), strToFontStyle(txtbxEvenStyle.Text))
        dlgFont.ShowDialog()
        txtbxEvenFont.Text = dlgFont.Font.Name
        txtbxEvenStyle.Text = dlgFont.Font.Style.ToString
        txtbxEvenSize.Text = CInt(dlgFont.Font.Size)
    End Sub
    'Even Foreground Color selection
    Private Sub btnFEvenFClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            ' This uses the same "ff" trimming, applied to the even-row foreground.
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
        ' Table-level colors from here on follow the same OK check and trimming as the row colors.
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
            ' This uses the same handling, for the light border color.
            Me.txtbxBorderClrLgt.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlBorderClrLgt.BackColor = dlgColor.Color
        End If
    End Sub
    'table border color drk selection
    Private Sub btnTblBorderClrDrk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If dlgColor.ShowDialog() = DialogResult.OK Then
            ' This uses the same handling, for the dark border color.
            Me.txtbxBorderClrDrk.Text = IIf(Mid$(dlgColor.Color.Name, 1, 2) = "ff", Mid$(dlgColor.Color.Name, 3), dlgColor.Color.Name)
            Me.pnlBorderClrDrk.BackColor = dlgColor.Color
        End If
    End Sub
    Private Sub FontNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' sender is a plain Object, so Name is resolved late at run time. The raising control must
        ' expose a Name member, and its name, not its text, is passed on.
        SetColor(sender.Name)
    End Sub
    Private Sub ColorNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This passes the control name to the same SetColor routine as the font-name handler
        ' above.
        SetColor(sender.Name)
    End Sub
#End Region

End Class
End Namespace
