' Holds the keyboard, mouse-enter and closing handlers of the XSL setup form, plus a helper that
' turns a font description into a FontStyle. Paired Button and TextBox fields cover each styling
' setting. The mouse-enter handlers pass the hovered control's Name to showbutton. The key
' handlers map F1, Escape and Enter onto the Help button, closing the form and the OK button. The
' closing handler writes whatever makexsl returns to the path in dlgSave.FileName, and records
' that path in XSLfileName only when the write completes.
Namespace RenmeVex
Partial Public Class frmXSLSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public so the code that opened the form can read the saved path. It is assigned only by the
    ''' closing handler, after the file has been written and closed, so a failed save leaves its
    ''' earlier value untouched.
    ''' </summary>
    Public XSLfileName As String

    ''' <summary>
    ''' Every KeyDown handler below triggers Help and OK through PerformClick, so renaming or
    ''' removing either button breaks the F1 and Enter shortcuts.
    ''' </summary>
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    ''' <summary>
    ''' From here the fields come in Button/TextBox pairs, one pair per style setting. The
    ''' MouseEnter and KeyDown handlers below follow the same naming, with one handler per control.
    ''' </summary>
    Friend WithEvents btnTitleFont As System.Windows.Forms.Button
    Friend WithEvents txtbxTitleFont As System.Windows.Forms.TextBox
    Friend WithEvents btnTitleFClr As System.Windows.Forms.Button
    Friend WithEvents txtbxTitleFClr As System.Windows.Forms.TextBox
    Friend WithEvents btnTitleBClr As System.Windows.Forms.Button
    Friend WithEvents txtbxTitleBClr As System.Windows.Forms.TextBox
    Friend WithEvents btnOddBClr As System.Windows.Forms.Button
    Friend WithEvents txtbxOddBClr As System.Windows.Forms.TextBox
    Friend WithEvents btnOddFClr As System.Windows.Forms.Button
    Friend WithEvents txtbxOddFClr As System.Windows.Forms.TextBox
    Friend WithEvents btnOddFont As System.Windows.Forms.Button
    Friend WithEvents txtbxOddFont As System.Windows.Forms.TextBox
    Friend WithEvents btnEvenBClr As System.Windows.Forms.Button
    Friend WithEvents txtbxEvenBClr As System.Windows.Forms.TextBox
    Friend WithEvents btnEvenFClr As System.Windows.Forms.Button
    Friend WithEvents txtbxEvenFClr As System.Windows.Forms.TextBox
    Friend WithEvents btnEvenFont As System.Windows.Forms.Button
    Friend WithEvents txtbxEvenFont As System.Windows.Forms.TextBox
    Friend WithEvents btnBorderClr As System.Windows.Forms.Button
    Friend WithEvents txtbxBorderClr As System.Windows.Forms.TextBox
    Friend WithEvents btnBgClr As System.Windows.Forms.Button
    Friend WithEvents txtbxBgClr As System.Windows.Forms.TextBox
    Friend WithEvents btnBorderClrDrk As System.Windows.Forms.Button
    Friend WithEvents txtbxBorderClrDrk As System.Windows.Forms.TextBox
    Friend WithEvents btnBorderClrLgt As System.Windows.Forms.Button
    Friend WithEvents txtbxBorderClrLgt As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Only its FileName is read here, and it is both the file deleted and the file rewritten when
    ''' the form closes, so it must hold a usable path by then.
    ''' </summary>
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Every MouseEnter handler is identical. sender.Name is resolved late-bound at run time, so
    ''' the sender must expose a Name property, and showbutton receives the control's name as a
    ''' string rather than the control itself.
    ''' </summary>
    Private Sub txtbxTitleFont_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxTitleFClr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxTitleBClr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxOddFont_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxOddFClr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxOddBClr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxEvenFont_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxEvenFClr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxEvenBClr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxBgClr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub

    Private Sub txtbxBorderClr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        showbutton(sender.Name)
    End Sub




    ''' <summary>
    ''' Derives a FontStyle from a font description by case-insensitive substring search: UCase
    ''' folds the text, and InStr returns 0 when a word is absent. Both words are checked first so
    ''' the combined flag wins. For example, "Arial Bold Italic" gives Bold Or Italic, "Tahoma
    ''' italic" gives Italic and "Verdana" gives Regular. Words inside longer ones also match, so
    ''' "Boldface" counts as Bold.
    ''' </summary>
    Private Function mStyle(ByVal cFontName As String) As FontStyle
        If InStr(UCase(cFontName), "BOLD") > 0 And InStr(UCase(cFontName), "ITALIC") > 0 Then
            Return FontStyle.Bold Or FontStyle.Italic
        ElseIf InStr(UCase(cFontName), "ITALIC") > 0 Then
            Return FontStyle.Italic
        ElseIf InStr(UCase(cFontName), "BOLD") > 0 Then
            Return FontStyle.Bold
        Else
            ' Underline and Strikeout are never produced. Any text containing neither word ends
            ' here.
            Return FontStyle.Regular
        End If
    End Function


    ''' <summary>
    ''' Every KeyDown handler in this file runs the same three checks. They are separate If
    ''' statements rather than an ElseIf chain, but a key event carries one KeyCode, so at most one
    ''' fires. e.Handled is left unset, and other keys pass through to the control unchanged.
    ''' </summary>
    Private Sub txtbxBgClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        ' Close raises the form's FormClosing event, so any handler attached to that event still
        ' runs when Escape is pressed.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxBorderClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxBorderClrLgt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxBorderClrDrk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub

    Private Sub txtbxTitleFont_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxTitleFClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxTitleBClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxOddFont_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxOddFClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxOddBClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxEvenFont_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxEvenFClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub txtbxEvenBClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    ''' <summary>
    ''' The button handlers repeat the textbox ones, so the shortcuts keep working while focus sits
    ''' on a button instead of its TextBox.
    ''' </summary>
    Private Sub btnTitleFont_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnTitleFClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnTitleBClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnOddFont_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnOddFClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnOddBClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnEvenFont_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnEvenFClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnEvenBClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnBgClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    Private Sub btnBorderClr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then btnHelp.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub


    ''' <summary>
    ''' Saves the generated output when the form closes. The CancelEventArgs is never touched, so
    ''' the close goes ahead whether or not the save succeeds. The outer Try turns any failure in
    ''' opening or writing into a silent FileClose.
    ''' </summary>
    Private Sub theform_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim filenum As Integer
        Try
            filenum = FreeFile()
            Try
                ' Removing the old file first matters because Binary mode opens an existing file
                ' without truncating it, so a shorter new output would otherwise leave trailing
                ' bytes of the previous one. A failed delete, such as when no file exists yet, is
                ' ignored.
                Kill(dlgSave.FileName)
            Catch ex2 As Exception
            End Try
            ' A fresh FreeFile number is taken right before FileOpen, and this is the number the
            ' outer Catch later closes.
            filenum = FreeFile()
            ' The final -1 is the record length argument, meaning the default length.
            FileOpen(filenum, dlgSave.FileName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)
            ' A record number of -1 writes at the current file position, which for a just-opened
            ' file is its start.
            FilePut(filenum, makexsl(), -1)
            FileClose(filenum)
            XSLfileName = dlgSave.FileName
        Catch ex As Exception
            ' Releases the file number if opening or writing threw, so the handle is not left open
            ' after the form is gone.
            FileClose(filenum)
        End Try
    End Sub
End Class
End Namespace
