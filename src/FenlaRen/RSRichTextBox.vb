Imports System.Runtime.InteropServices

Namespace FenlaRen
''' <summary>
''' Rich text box that prints a character range through EM_FORMATRANGE and highlights search
''' matches.
''' </summary>
Public Class RSRichTextBox

    ''' <summary>
    ''' Page bounds are in hundredths of an inch and EM_FORMATRANGE expects twips, so one inch
    ''' becomes 100 × 14.4 = 1440.
    ''' </summary>
    Private Const HundredthInchToTwips As Double = 14.4
    Private Const WM_USER As Integer = 1024
    Private Const EM_FORMATRANGE As Integer = WM_USER + 57

    ''' <summary>
    ''' Field order mirrors the native FORMATRANGE, RECT and CHARRANGE layouts and must not change.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure _FormatRange
        Public hdc As IntPtr
        Public hdcTarget As IntPtr
        Public rc As _RectStruct
        Public rcPage As _RectStruct
        Public chrg As _CharStruct
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure _RectStruct
        Public Left As Int32
        Public Top As Int32
        Public Right As Int32
        Public Bottom As Int32
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure _CharStruct
        Public cpMin As Int32
        Public cpMax As Int32
    End Structure

    <DllImport("USER32", EntryPoint:="SendMessageA", _
       ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, _
          ByVal msg As Integer, ByVal wp As IntPtr, _
          ByVal lp As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Renders charFrom to charTo into the margin bounds and returns the index of the first
    ''' character that did not fit. The caller passes that index as charFrom for the next page.
    ''' </summary>
    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        If Not Type.GetType("Mono.Runtime") Is Nothing Then Return PrintLines(charFrom, charTo, e)

        Dim cr As _CharStruct
        cr.cpMin = charFrom
        cr.cpMax = charTo

        Dim marginScaled As _RectStruct
        marginScaled.Top = CInt(e.MarginBounds.Top * HundredthInchToTwips)
        marginScaled.Bottom = CInt(e.MarginBounds.Bottom * HundredthInchToTwips)
        marginScaled.Left = CInt(e.MarginBounds.Left * HundredthInchToTwips)
        marginScaled.Right = CInt(e.MarginBounds.Right * HundredthInchToTwips)

        Dim pageScaled As _RectStruct
        pageScaled.Top = CInt(e.PageBounds.Top * HundredthInchToTwips)
        pageScaled.Bottom = CInt(e.PageBounds.Bottom * HundredthInchToTwips)
        pageScaled.Left = CInt(e.PageBounds.Left * HundredthInchToTwips)
        pageScaled.Right = CInt(e.PageBounds.Right * HundredthInchToTwips)

        Dim hdc As IntPtr
        ' The HDC must be released before e.Graphics is used again.
        hdc = e.Graphics.GetHdc

        Dim fmtRange As _FormatRange
        fmtRange.chrg = cr
        fmtRange.hdc = hdc
        ' The same printer DC is used for both rendering and measuring.
        fmtRange.hdcTarget = hdc
        fmtRange.rc = marginScaled
        fmtRange.rcPage = pageScaled

        ' a non-zero wParam tells the control to render the text
        Dim intres As System.IntPtr = System.IntPtr.Zero
        Dim wpar As System.IntPtr = System.IntPtr.Zero
        Dim lpar As System.IntPtr
        wpar = New System.IntPtr(1)

        lpar = System.IntPtr.Zero

        ' The control reads the structure through a pointer, so it is copied to unmanaged memory.
        ' SendMessage is synchronous, so the block can be freed right after the call.
        lpar = Marshal.AllocCoTaskMem(Marshal.SizeOf(fmtRange))
        Marshal.StructureToPtr(fmtRange, lpar, False)
        intres = SendMessage(Handle, EM_FORMATRANGE, _
                             wpar, lpar)
        Marshal.FreeCoTaskMem(lpar)

        e.Graphics.ReleaseHdc(hdc)

        Print = intres.ToInt32

    End Function

    ''' <summary>
    ''' Draws as many whole lines of charFrom to charTo as the margin bounds hold, wrapped at the
    ''' margins, and returns the index of the first character not drawn (charTo once the text
    ''' ends). Mono's text box takes no EM_FORMATRANGE, so Print uses this there.
    ''' </summary>
    Private Function PrintLines(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        Dim lineCount As Integer = Math.Max(1, CInt(Math.Floor(e.MarginBounds.Height / Font.GetHeight(e.Graphics))))
        ' At most one page of text lines is measured, so long texts are not measured whole.
        Dim pageText As String = Text.Substring(charFrom, charTo - charFrom)
        Dim lineEnd As Integer = -1
        For i As Integer = 1 To lineCount
            lineEnd = pageText.IndexOf(vbLf, lineEnd + 1)
            If lineEnd < 0 Then Exit For
        Next
        If lineEnd >= 0 Then pageText = pageText.Substring(0, lineEnd + 1)
        Dim fitted, lines As Integer
        Dim format As New StringFormat(StringFormatFlags.LineLimit)
        e.Graphics.MeasureString(pageText, Font, e.MarginBounds.Size, format, fitted, lines)
        If fitted = 0 Then fitted = pageText.Length
        e.Graphics.DrawString(pageText.Substring(0, fitted), Font, Brushes.Black, e.MarginBounds, format)
        Return charFrom + fitted
    End Function

    Public Sub FindHighlight(ByVal SearchText As String, _
                ByVal HighlightColor As Color, ByVal MatchCase As Boolean, _
                ByVal WholeWords As Boolean)

        Me.SuspendLayout()
        Dim current_location As Integer
        Dim findOptions As RichTextBoxFinds
        'old location for searchtext length 
        Dim old_location As Integer = 0

        'test to see if searchtext is nothing
        If SearchText IsNot Nothing Then
            'changes depends on matchcase and wholewords
            Select Case True
                ' Select Case True takes the first true branch, so the combined case must stay
                ' ahead of the single ones.
                Case MatchCase And WholeWords
                    'matches case and whole word
                    findOptions = RichTextBoxFinds.MatchCase Or RichTextBoxFinds.WholeWord
                Case MatchCase
                    'matches case
                    findOptions = RichTextBoxFinds.MatchCase
                Case WholeWords
                    'matches whole words
                    findOptions = RichTextBoxFinds.WholeWord
                Case Else
                    'does not match case or whole words
                    findOptions = RichTextBoxFinds.None
            End Select

            'gets length of searchtext
            Dim SearchLength As Integer = SearchText.Length
            ' Each Find selects the match it returns, so setting SelectionBackColor colors exactly
            ' that match.
            Do
                'searchs for searchtext
                current_location = Find(SearchText, old_location, findOptions)
                'test to see if searchtext was found
                If current_location > -1 Then
                    'set backcolor of found text
                    SelectionBackColor = HighlightColor
                End If
                'moves the search start on by the search string length
                old_location = old_location + SearchLength
            Loop While current_location > -1
            'loops until no more string is found
        End If
        'end if when searchtext is nothing
        Me.ResumeLayout()
    End Sub

    Public Sub TextBackColorSet(ByVal BackColorDefault As Color)
        ' Leaves the whole text selected with the default back color, which clears earlier
        ' highlights.
        SelectAll()
        SelectionBackColor = BackColorDefault
    End Sub
End Class
End Namespace
