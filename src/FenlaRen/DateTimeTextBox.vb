' Shapes typed keys into a date or time whose field order and widths come from the chosen Stencil,
' with a delimiter between fields. OnKeyPress sends each key to one of three shapers: time,
' year-first date, or month/day-first date. These pad digits that cannot start a two-digit field
' with a 0, append delimiters as fields fill, and split an overflowing first field so its last
' digit starts the next one. On key release, once the text reaches MinLength,
' DateTimeTextBox_KeyUp forces the delimiters into place and range-checks the fields, reporting
' problems only through a tooltip. When focus leaves, OnLostFocus writes back the text held on
' entry whenever the value is short, out of range or not numeric.
Namespace FenlaRen
Public Class DateTimeTextBox
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each stencil fixes which fields appear and in what order. The first five are dates, and the
    ''' rest are times whose 24 or 12 is the hour limit checked. OnKeyPress sends YYYYMMDD to
    ''' YYYYMMDDtextbox, the other dates to MMDDYYYYtextbox and every time stencil to HHMMSStextbox.
    ''' </summary>
    Public Enum Stencils As Integer
        MMDDYYYY
        MMDDYY
        DDMMYYYY
        DDMMYY
        YYYYMMDD
        HHMMSS24
        HHMMSS12
        HHMM24
        HHMM12
    End Enum
    ''' <summary>
    ''' Value holds an Integer counter. CaretInSegment is the caret offset inside the current
    ''' segment, and SegmentIndex is the index of that segment.
    ''' </summary>
    Private Structure BlockTB
        Dim Value As Integer
        Dim BackColor As Color
        Dim ForeColor As Color
        Dim ColorBool As Boolean
        Dim Width As Integer
        Dim Height As Integer
        Dim font As Boolean
        Public Sub New(ByVal Value As Integer)
            Me.Value = Value
        End Sub
    End Structure
    ''' <summary>
    ''' Holds a candidate text while a key handler pads it with a 0 or inserts a delimiter; the
    ''' handlers then assign that text back to Me.Text in one step.
    ''' </summary>
    Private Structure BlockString
        Dim Text As String
        Dim BackColor As Color
        Dim ForeColor As Color
        Dim ColorBool As Boolean
        Dim Width As Integer
        Dim Height As Integer
        Dim font As Boolean
        Public Sub New(ByVal Text As String)
            Me.Text = Text
        End Sub

    End Structure

    ''' <summary>
    ''' Public flag that DateTimeTextBox_KeyUp resets to False on every key release; this file only
    ''' ever sets it to False.
    ''' </summary>
    Public forNavigation As Boolean
    Private _Stencil As Stencils
    ''' <summary>
    ''' Assigning a stencil reruns the TextChanged handler at once, so MinLength and the AM/PM
    ''' control match the new layout before the user types; text already in the box is not
    ''' reformatted.
    ''' </summary>
    Public Property Stencil() As Stencils
        Get
            Return _Stencil
        End Get
        Set(ByVal Value As Stencils)
            _Stencil = Value
            DateTimeTextBox_TextChanged(Me, EventArgs.Empty)
        End Set
    End Property
    Private _DelimiterChar As String
    ''' <summary>
    ''' When empty or Nothing (the VB = operator treats both alike), OnKeyPress stores "/" for date
    ''' stencils or ":" for time stencils here on the first key press, and the value then stays. The
    ''' fixed-offset checks in DateTimeTextBox_KeyUp compare one character, so the layout assumes a
    ''' one-character delimiter.
    ''' </summary>
    Public Property DelimiterChar() As String
        Get
            Return _DelimiterChar
        End Get
        Set(ByVal Value As String)
            _DelimiterChar = Value
        End Set
    End Property
    Private _DefaultValue As Object
    Public Property DefaultValue() As Object
        Get
            Return _DefaultValue
        End Get
        Set(ByVal Value As Object)
            _DefaultValue = Value
        End Set
    End Property
    Private _ErrMessageVisible As Boolean
    ''' <summary>
    ''' Each ErrMessage field overrides one tooltip text. Where it is empty or Nothing, the handlers
    ''' use a text from Resources instead, sometimes joined with the hour limit, the day number or
    ''' the delimiter.
    ''' </summary>
    Public ErrMessageNumericOnly As String
    Public ErrMessageMaxMonths As String
    Public ErrMessageMaxMinutes As String
    Public ErrMessageMaxHours As String
    Public ErrMessageRightDay As String
    Public ErrMessageYearsStart As String
    ''' <summary>
    ''' Gates DoToolTip: when False, every error call clears the tooltip instead of showing it, and
    ''' the mouse pointer is not moved.
    ''' </summary>
    Public Property ErrMessageVisible() As Boolean
        Get
            Return _ErrMessageVisible
        End Get
        Set(ByVal Value As Boolean)
            _ErrMessageVisible = Value
        End Set
    End Property
    Private _notEmptyOnly As Boolean
    ''' <summary>
    ''' When True, OnLostFocus treats an empty box like a short one and restores LastText; when
    ''' False, an empty box is kept as it is.
    ''' </summary>
    Public Property notEmptyOnly() As Boolean
        Get
            Return _notEmptyOnly
        End Get
        Set(ByVal Value As Boolean)
            _notEmptyOnly = Value
        End Set
    End Property
    Private _ProblemColor As Color
    Public Property ProblemColor() As Color
        Get
            Return _ProblemColor
        End Get
        Set(ByVal Value As Color)
            _ProblemColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Full text length for the current stencil; it is zero until the TextChanged handler first
    ''' runs. The shapers drop digits once the text reaches it, DateTimeTextBox_KeyUp checks only
    ''' text of exactly this length, and OnLostFocus reverts anything shorter.
    ''' </summary>
    Private MinLength As Integer
    Private DelimiterString As String
    ''' <summary>
    ''' Text captured when the box gains focus. OnLostFocus writes it back whenever the value being
    ''' left fails a check, so a failed edit leaves what was there on entry.
    ''' </summary>
    Private LastText As String
    'Tooltips
    Private ToolTipDate As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.Container
    ''' <summary>
    ''' Both fields are recomputed from Text and SelectionStart at the start of every key press, so
    ''' no keystroke relies on values left by the previous one.
    ''' </summary>
    Private CaretInSegment As BlockTB
    ''' <summary>
    ''' SegmentIndex counts the delimiters before the caret: 0 in the first field, 1 in the second,
    ''' 2 in the third.
    ''' </summary>
    Private SegmentIndex As BlockTB
    ''' <summary>
    ''' ToolTipDate has to exist before any key arrives, because the shapers and DoToolTip call
    ''' SetToolTip on it without checking for Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeToolTip()
    End Sub
    ''' <summary>
    ''' Besides setting MinLength, this shows the parent's AMPM control for the 12-hour stencils.
    ''' Parent is cast to DateTimeBox; if it is Nothing or another type, the cast or the member
    ''' access throws and the empty Catch swallows it.
    ''' </summary>
    Private Sub DateTimeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        Try
            ' MinLength is the full length of the stencil with delimiters: 10 for MM/DD/YYYY, 8
            ' for MM/DD/YY and HH:MM:SS, 5 for HH:MM. It is refreshed when Stencil is set and on
            ' each text change.
            If _Stencil = Stencils.DDMMYYYY Or _Stencil = Stencils.MMDDYYYY Or _Stencil = Stencils.YYYYMMDD Then
                MinLength = 10
            Else
                MinLength = 8
            End If
            If _Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMMSS12 Then
                CType(Parent, DateTimeBox).AMPM.Visible = True
            End If
            If _Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMMSS12 Then
                MinLength = 8
            ElseIf _Stencil = Stencils.HHMM24 Or _Stencil = Stencils.HHMM12 Then
                MinLength = 5
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Snapshots the text on entry so OnLostFocus has a value to fall back to.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        LastText = Me.Text
    End Sub
    ''' <summary>
    ''' Validates the finished value when focus leaves. Each failed check, and each exception from
    ''' Substring or CInt on malformed text, writes LastText back. The box therefore ends with a
    ''' full value that passed these checks, an empty text, or the text it had on entry.
    ''' </summary>
    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        Dim month, day, year As Integer
        Try
            ' Shorter text is reverted, e.g. "12:3" under HHMM24 (4 < 5) or "05/04/2" under
            ' MMDDYYYY (7 < 10). An empty text takes this branch only when notEmptyOnly is True.
            If (Me.Text.Length < MinLength) And ((Me.Text.Length > 0) Or (_notEmptyOnly = True And Me.Text.Length = 0)) Then
                Me.Text = LastText
                Exit Sub
            End If
            ' Time fields are read at fixed offsets: hours at 0-1, minutes at 3-4 and seconds at
            ' 6-7. This relies on the delimiter positions that DateTimeTextBox_KeyUp enforces once
            ' the text is full.
            If _Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMM24 Or _Stencil = Stencils.HHMMSS12 Or _Stencil = Stencils.HHMMSS24 Then
                ' The limit is inclusive, so an hour of exactly 12 or 24 is kept; under HHMM12,
                ' "13:00" reverts.
                If (CInt(Me.Text.Substring(0, 2))) > (IIf(_Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMMSS12, 12, 24)) Then
                    Me.Text = LastText
                    Exit Sub
                End If
                If (CInt(Me.Text.Substring(3, 2))) > 59 Then
                    Me.Text = LastText
                    Exit Sub
                End If
            End If
            If _Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMMSS12 Then
                If (CInt(Me.Text.Substring(6, 2))) > 59 Then
                    Me.Text = LastText
                    Exit Sub
                End If
            End If
            ' The explicit month test matters because ValidMonthDay rejects month 0 but is only
            ' reached after it. A non-numeric field throws, and the text is restored too.
            If _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Or _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Or _Stencil = Stencils.YYYYMMDD Then
                If _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Then
                    If (CInt(Me.Text.Substring(0, 2))) > 12 Then
                        Me.Text = LastText
                        Exit Sub
                    End If
                ElseIf _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Then
                    If (CInt(Me.Text.Substring(3, 2))) > 12 Then
                        Me.Text = LastText
                        Exit Sub
                    End If
                ElseIf _Stencil = Stencils.YYYYMMDD Then
                    If CInt(Me.Text.Substring(5, 2)) > 12 Then
                        Me.Text = LastText
                        Exit Sub
                    End If
                End If
                ' In the day/month orders the year is everything from offset 6, so "02/29/24"
                ' gives 24 and "02/29/2024" gives 2024. ValidMonthDay widens the two-digit form to
                ' 2024, so both pass, while "02/29/23" fails and reverts.
                If _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Then
                    month = (CInt(Me.Text.Substring(0, 2)))
                    day = (CInt(Me.Text.Substring(3, 2)))
                    year = (CInt(Me.Text.Substring(6)))
                ElseIf _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Then
                    day = (CInt(Me.Text.Substring(0, 2)))
                    month = (CInt(Me.Text.Substring(3, 2)))
                    year = (CInt(Me.Text.Substring(6)))
                ElseIf _Stencil = Stencils.YYYYMMDD Then
                    month = (CInt(Me.Text.Substring(5, 2)))
                    day = (CInt(Me.Text.Substring(8, 2)))
                    year = (CInt(Me.Text.Substring(0, 4)))
                End If
                If Not ValidMonthDay(month, day, year) Then
                    Me.Text = LastText
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' An empty entry throws here too, and is kept.
            If Me.Text <> "" Then Me.Text = LastText
        End Try
    End Sub
    ''' <summary>
    ''' Runs the key-release checks directly from the override; MyBase.OnKeyUp is not called here.
    ''' </summary>
    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        DateTimeTextBox_KeyUp(Me, e)
    End Sub
    ''' <summary>
    ''' Works on complete text only. Once the length equals MinLength, it forces the delimiters into
    ''' their fixed offsets, then range-checks each field. Out-of-range values only raise a tooltip
    ''' and the digits stay, since reverting is left to OnLostFocus. A non-numeric field makes CInt
    ''' throw, and the empty Catch ends the checks with no message.
    ''' </summary>
    Private Sub DateTimeTextBox_KeyUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.KeyUp
        Dim month As Integer
        Dim day As Integer
        Dim year As Integer
        forNavigation = False
        Try
            If Me.Text.Length = MinLength Then
                ' Clears any earlier message, so only a problem found in the current text stays
                ' shown.
                ToolTipDate.SetToolTip(Me, "")
                If _Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMM24 Or _Stencil = Stencils.HHMMSS12 Or _Stencil = Stencils.HHMMSS24 Then
                    ' The delimiter overwrites the character at offset 2 instead of being
                    ' inserted, so the length stays at MinLength. Under HHMMSS24, "12345678"
                    ' becomes "12:45678" here and "12:45:78" after the next step, losing the 3 and
                    ' the 6.
                    If Me.Text.Substring(2, 1) <> _DelimiterChar Then
                        Me.Text = Me.Text.Substring(0, 2) & _DelimiterChar & Me.Text.Substring(3)
                    End If
                End If
                If _Stencil = Stencils.HHMMSS12 Or _Stencil = Stencils.HHMMSS24 Then
                    If Me.Text.Substring(5, 1) <> _DelimiterChar Then
                        Me.Text = Me.Text.Substring(0, 5) & _DelimiterChar & Me.Text.Substring(6)
                    End If
                End If
                If _Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMM24 Or _Stencil = Stencils.HHMMSS12 Or _Stencil = Stencils.HHMMSS24 Then
                    ' An hour above 12 or 24 triggers a message whose default text is the resource
                    ' string with the limit and "!" appended. These checks do not exit, so a bad
                    ' minute in the same text replaces the hour message with its own.
                    If (CInt(Me.Text.Substring(0, 2))) > (IIf(_Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMMSS12, 12, 24)) Then
                        DoToolTip(IIf(ErrMessageMaxHours = "", Resources.gs_DateTimeTextBox_ErrMessageMaxHours + IIf(_Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMMSS12, "12", "24") + "!", ErrMessageMaxHours))
                    End If
                    If (CInt(Me.Text.Substring(3, 2))) > 59 Then
                        DoToolTip(IIf(ErrMessageMaxMinutes = "", Resources.gs_DateTimeTextBox_ErrMessageMaxMinutes, ErrMessageMaxMinutes))
                    End If
                End If
                If _Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMMSS12 Then
                    If (CInt(Me.Text.Substring(6, 2))) > 59 Then
                        DoToolTip(IIf(ErrMessageMaxMinutes = "", Resources.gs_DateTimeTextBox_ErrMessageMaxSeconds, ErrMessageMaxMinutes))
                    End If
                End If
                If _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Or _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Or _Stencil = Stencils.YYYYMMDD Then
                    If _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Or _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Then
                        ' Date delimiters go at offsets 2 and 5 for the orders that start with a
                        ' two-digit field, or at 4 and 7 for YYYYMMDD, again by overwriting the
                        ' character there.
                        If Me.Text.Substring(2, 1) <> _DelimiterChar Then
                            Me.Text = Me.Text.Substring(0, 2) & _DelimiterChar & Me.Text.Substring(3)
                        End If
                    ElseIf _Stencil = Stencils.YYYYMMDD Then
                        If Me.Text.Substring(4, 1) <> _DelimiterChar Then
                            Me.Text = Me.Text.Substring(0, 4) & _DelimiterChar & Me.Text.Substring(5)
                        End If
                    End If
                    If _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Or _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Then
                        If Me.Text.Substring(5, 1) <> _DelimiterChar Then
                            Me.Text = Me.Text.Substring(0, 5) & _DelimiterChar & Me.Text.Substring(6)
                        End If
                    ElseIf _Stencil = Stencils.YYYYMMDD Then
                        If Me.Text.Substring(7, 1) <> _DelimiterChar Then
                            Me.Text = Me.Text.Substring(0, 7) & _DelimiterChar & Me.Text.Substring(8)
                        End If
                    End If
                    ' A month above 12 shows its message and stops, so the day check below never
                    ' runs against an impossible month. Each field order has its own default
                    ' resource text.
                    If _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Then
                        If (CInt(Me.Text.Substring(0, 2))) > 12 Then
                            DoToolTip(IIf(ErrMessageMaxMonths = "", Resources.gs_DateTimeTextBox_ErrMessageMaxMonths0, ErrMessageMaxMonths))
                            Exit Sub
                        End If
                    ElseIf _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Then
                        If (CInt(Me.Text.Substring(3, 2))) > 12 Then
                            DoToolTip(IIf(ErrMessageMaxMonths = "", Resources.gs_DateTimeTextBox_ErrMessageMaxMonths, ErrMessageMaxMonths))
                            Exit Sub
                        End If
                    ElseIf _Stencil = Stencils.YYYYMMDD Then
                        If (CInt(Me.Text.Substring(5, 2))) > 12 Then
                            DoToolTip(IIf(ErrMessageMaxMonths = "", Resources.gs_DateTimeTextBox_ErrMessageMaxMonths2, ErrMessageMaxMonths))
                            Exit Sub
                        End If
                    End If
                    If _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Then
                        month = (CInt(Me.Text.Substring(0, 2)))
                        day = (CInt(Me.Text.Substring(3, 2)))
                        year = (CInt(Me.Text.Substring(6)))
                    ElseIf _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Then
                        month = (CInt(Me.Text.Substring(3, 2)))
                        day = (CInt(Me.Text.Substring(0, 2)))
                        year = (CInt(Me.Text.Substring(6)))
                    ElseIf _Stencil = Stencils.YYYYMMDD Then
                        month = (CInt(Me.Text.Substring(5, 2)))
                        day = (CInt(Me.Text.Substring(8, 2)))
                        year = (CInt(Me.Text.Substring(0, 4)))
                    End If
                    ' The day is checked together with the year, so February 29 depends on it; the
                    ' default message has the day number and "!" appended.
                    If Not ValidMonthDay(month, day, year) Then
                        DoToolTip(IIf(ErrMessageRightDay = "", Resources.gs_DateTimeTextBox_ErrMessageRightDay + CType(day, String) + "!", ErrMessageRightDay))
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ToolTipDate was created with components as its container, so disposing components here
    ''' disposes the tooltip too. This happens only when disposing is True, not on finalization.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub 'Dispose

    ''' <summary>
    ''' Passing the container to the ToolTip constructor adds the tooltip to it, which is how
    ''' Dispose reaches it.
    ''' </summary>
    Private Sub InitializeToolTip()
        'Tooltips
        Me.components = New System.ComponentModel.Container()
        Me.ToolTipDate = New System.Windows.Forms.ToolTip(Me.components)
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Routes each key to the shaper for its stencil family. The shapers decide by setting
    ''' e.Handled: True drops the key, while False lets the TextBox insert it. An exception inside a
    ''' shaper is swallowed here, leaving e.Handled as it was when the exception was thrown.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            If _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Or _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Or _Stencil = Stencils.YYYYMMDD Then
                ' The stored default persists for later keys and for DateTimeTextBox_KeyUp, which
                ' reads the same field.
                If _DelimiterChar = "" Then _DelimiterChar = "/"
                If _Stencil = Stencils.YYYYMMDD Then
                    YYYYMMDDtextbox(e)
                Else
                    MMDDYYYYtextbox(e)
                End If
            ElseIf _Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMM24 Or _Stencil = Stencils.HHMMSS12 Or _Stencil = Stencils.HHMMSS24 Then
                If _DelimiterChar = "" Then _DelimiterChar = ":"
                HHMMSStextbox(e)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Packs the given text together with the box's current colors and size into a BlockString
    ''' value.
    ''' </summary>
    Private Function DefineBlock(ByVal [String] As String) As BlockString
        ' Callers read only Text.
        Dim myBlock As New BlockString([String])
        With myBlock
            .Text = [String]
            .BackColor = Me.BackColor
            .ForeColor = Me.ForeColor
            .ColorBool = True
            .Width = Me.Width
            .Height = Me.Height
            .font = True
        End With
        Return myBlock
    End Function
    ''' <summary>
    ''' Shapes time entry key by key. It first locates the caret's segment; then, for a digit typed
    ''' at the end, it pads a lone digit that cannot start a field (hour 3-9, minute or second 6-9),
    ''' appends delimiters as segments fill, and splits an over-limit hour. Digits typed mid-text go
    ''' in unchanged and backspace is always let through. Other characters toggle AM/PM under the
    ''' 12-hour stencils and are otherwise rejected with a tooltip.
    ''' </summary>
    Private Sub HHMMSStextbox(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim textLen As Integer = Me.Text.Length
        ' Unlike in the date shapers, LastDel is the last delimiter before the caret, not in the
        ' whole text; it is -1 while the caret is still in the hour field.
        Dim LastDel As Integer = Me.Text.Substring(0, Me.SelectionStart).LastIndexOf(_DelimiterChar)
        ' CaretInSegment is the caret offset past the last delimiter before it, or past -1 when
        ' there is none. 1 means the segment is empty, 2 means one digit is typed and 3 means two
        ' are typed. With "12:5" and the caret at 4: 4 - 2 = 2.
        CaretInSegment.Value = Me.SelectionStart - Me.Text.Substring(0, Me.SelectionStart).LastIndexOf(_DelimiterChar)
        SegmentIndex.Value = 0
        With SegmentIndex
            .BackColor = Me.BackColor
            .ForeColor = Me.ForeColor
            .ColorBool = True
            .Width = textLen
            .Height = LastDel
            .font = True
        End With
        Dim ToSearch As String
        ' Mid is 1-based, so this is the text before the caret: with the caret at 4 in "12:30" it
        ' is "12:3", which holds one delimiter, so SegmentIndex ends at 1.
        ToSearch = (Microsoft.VisualBasic.Mid(Me.Text, 1, Me.SelectionStart))
        Dim i As Integer = 1
        Dim Res As Integer = 0
        Do
            ' Counts the delimiters before the caret into SegmentIndex, which gives the index of
            ' the segment being typed. InStr returns a 1-based position within Mid(ToSearch, i), so
            ' i + Res moves just past each hit. OnKeyPress fills in a default delimiter first; an
            ' empty search string would make InStr return 1 forever.
            Res = InStr((Microsoft.VisualBasic.Mid(ToSearch, i)), _DelimiterChar, CompareMethod.Binary)
            If Res > 0 Then
                SegmentIndex.Value = SegmentIndex.Value + 1
                i = i + Res
            Else
                Exit Do
            End If
        Loop
        ' Typing over a full selection starts from an empty box with the caret state reset to
        ' zero. Letters are excluded, so a letter pressed with everything selected keeps the text
        ' and, under the 12-hour stencils, only toggles AM/PM.
        If Me.SelectedText = Me.Text And Not Char.IsLetter(e.KeyChar) Then
            LastDel = -1
            CaretInSegment.Value = 0
            SegmentIndex.Value = 0
            Me.Text = ""
            textLen = 0
        End If
        ' Only digits, the delimiter and backspace reach the shaping logic; every other key goes
        ' to the AM/PM toggle or the rejection branch at the end.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar.ToString = _DelimiterChar Or e.KeyChar = ControlChars.Back Then
            If e.KeyChar <> ControlChars.Back Then
                If e.KeyChar.ToString <> _DelimiterChar Then
                    If textLen >= MinLength And Me.SelectedText <> Me.Text Then
                        ' A full box drops the digit. Under the 12-hour stencils, a digit typed
                        ' one character past a delimiter flips the AM/PM text instead, e.g. with
                        ' the caret at 4 in "12:30" (LastDel 2, CaretInSegment 2).
                        If LastDel > 1 And CaretInSegment.Value = 2 And (_Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMMSS12) Then
                            CType(Parent, DateTimeBox).AMPM.Text = IIf(CType(Parent, DateTimeBox).AMPM.Text = "AM", "PM", "AM")
                        End If

                        e.Handled = True
                        Exit Sub
                    ElseIf Me.SelectionStart = textLen Then
                        ' A segment already holding two digits gets its closing delimiter before
                        ' the new digit goes in, as long as SegmentIndex is below 2.
                        If CaretInSegment.Value = 3 And SegmentIndex.Value < 2 Then
                            If e.KeyChar.ToString <> _DelimiterChar Then
                                SegmentIndex.Value = SegmentIndex.Value + 1
                                Me.AppendText(_DelimiterChar)
                            End If
                        End If
                        ToolTipDate.SetToolTip(Me, "")
                        ' And binds tighter than Or, so this reads CaretInSegment = 2 Or (digit > 2
                        ' And SegmentIndex = 0). It is entered for the second digit of any segment,
                        ' or for an hour digit 3-9 that cannot start a two-digit hour.
                        If CaretInSegment.Value = 2 Or CInt(e.KeyChar.ToString) > 2 And SegmentIndex.Value = 0 Then
                            Dim resetHours As Boolean
                            If LastDel = -1 Then
                                resetHours = True
                            Else
                                resetHours = False
                            End If
                            Dim str1, strNew As String
                            str1 = e.KeyChar.ToString
                            ' strNew is the segment as it will read after this key. In the hour
                            ' field it is just the digit; otherwise it is the text after LastDel
                            ' plus the digit, so "12:5" and 8 give "58".
                            strNew = IIf(resetHours, str1, Me.Text.Substring(LastDel + 1) & e.KeyChar.ToString)

                            If SegmentIndex.Value < 2 Then
                                If Me.SelectionStart = textLen Then
                                    ' Pads a lone digit in an empty segment with 0. On a
                                    ' completely empty box the select-all reset leaves
                                    ' CaretInSegment at 0, so no pad happens here and the hour
                                    ' check below adds the 0 instead. The branches below set
                                    ' Handled, so the key is not inserted a second time.
                                    If CaretInSegment.Value = 1 Then Me.AppendText("0")
                                    Me.AppendText(e.KeyChar.ToString)
                                End If
                                If LastDel < 0 And Me.Text.Length < 3 Then
                                    ' Checks the hour field as soon as it has digits in it. If the
                                    ' value exceeds the limit, or the first digit alone is too
                                    ' high, the text is split; under HHMM24, "2" then "5" gives
                                    ' "02:5". Otherwise the delimiter is appended: "7" alone
                                    ' becomes "07:", and "1" then "2" becomes "12:".
                                    If ((CInt(Me.Text) > IIf(_Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMM24, 24, 12)) Or ((CInt(Me.Text.Substring(0, 1))) > IIf(_Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMM24, 2, 1))) And (Me.Text.Length < 3) Then
                                        Dim mytb As BlockString = DefineBlock(Me.Text.Insert(0, "0"))
                                        Dim secondDigitHigh As Boolean
                                        Try
                                            secondDigitHigh = CInt(Me.Text.Substring(1, 1)) > 5
                                        Catch ex As Exception
                                            secondDigitHigh = False
                                        End Try
                                        ' When the split-off digit is 6-9 it cannot start a
                                        ' minute, so it becomes "0" plus the digit and the minute
                                        ' is complete. Under HHMM24, "2" then "9" gives "02:09",
                                        ' and HHMMSS24 appends a further delimiter for "02:09:".
                                        ' The 12-hour forms use 15 in place of 25, so "1" then "7"
                                        ' gives "01:07".
                                        If CInt(Me.Text) > (IIf(_Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMM24, 25, 15)) And secondDigitHigh Then
                                            Me.Text = mytb.Text.Insert(2, _DelimiterChar & "0")
                                            SegmentIndex.Value = SegmentIndex.Value + 1
                                            If _Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMMSS12 Then Me.AppendText(_DelimiterChar)
                                        Else
                                            Me.Text = mytb.Text.Insert(2, _DelimiterChar)
                                            Me.AppendText("")
                                        End If
                                        SegmentIndex.Value = SegmentIndex.Value + 1
                                    Else
                                        Me.AppendText(_DelimiterChar)
                                        SegmentIndex.Value = SegmentIndex.Value + 1
                                    End If
                                    e.Handled = True
                                Else
                                    ' The second digit of the minute field has just been typed. A
                                    ' value over 59 would be split by inserting a 0 at offset 3.
                                    ' Otherwise HHMMSS appends the delimiter, so "12:5" and 8 give
                                    ' "12:58:", while HHMM leaves "12:58".
                                    If SegmentIndex.Value = 1 Then
                                        If CInt(strNew) > 59 Then
                                            Dim mytb As BlockString = DefineBlock(Me.Text.Insert(3, "0"))
                                            If _Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMMSS12 Then
                                                Me.Text = mytb.Text.Insert(5, _DelimiterChar)
                                            ElseIf _Stencil = Stencils.HHMM24 Or _Stencil = Stencils.HHMM12 Then
                                                Me.Text = mytb.Text.Insert(5, "")
                                            End If
                                            Me.AppendText("")
                                        ElseIf _Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMMSS12 Then
                                            Me.AppendText(_DelimiterChar)
                                        End If
                                        SegmentIndex.Value = SegmentIndex.Value + 1
                                        e.Handled = True
                                    End If
                                End If
                            End If
                        Else
                            ' A minute or second field that starts with 6-9 is padded and closed
                            ' at once: "12:" and 7 give "12:07:" under HHMMSS24 and "12:07" under
                            ' HHMM24. A seconds field gets no trailing delimiter.
                            If CaretInSegment.Value = 1 And CInt(e.KeyChar.ToString) > 5 And SegmentIndex.Value < 3 Then 'minutes
                                If CaretInSegment.Value = 1 Then Me.AppendText("0")
                                Me.AppendText(e.KeyChar.ToString)
                                If (SegmentIndex.Value < 2 And (_Stencil = Stencils.HHMMSS24 Or _Stencil = Stencils.HHMMSS12)) Or (SegmentIndex.Value < 1 And (_Stencil = Stencils.HHMM24 Or _Stencil = Stencils.HHMM12)) Then Me.AppendText(_DelimiterChar)
                                SegmentIndex.Value = SegmentIndex.Value + 1
                                e.Handled = True
                            ElseIf SegmentIndex.Value = 2 And (_Stencil = Stencils.HHMM24 Or _Stencil = Stencils.HHMM12) Then
                                e.Handled = True
                            ElseIf CaretInSegment.Value > 2 Then
                                e.Handled = True
                            End If
                        End If
                    End If
                Else 'change
                    ' Both arms of the IIf yield the whole text. A delimiter typed right after
                    ' another delimiter inserts a 0 between them, so "12:" and ":" give "12:0:".
                    ' Anywhere else the delimiter is not handled here, and the TextBox inserts it
                    ' as typed.
                    Dim mytb As BlockString = DefineBlock(IIf(LastDel = -1, Me.Text.Substring(LastDel + 1), Me.Text))
                    If CaretInSegment.Value = 1 Then
                        Me.Text = mytb.Text.Insert(LastDel + 1, "0")
                        Me.AppendText(_DelimiterChar)
                        SegmentIndex.Value = SegmentIndex.Value + 1
                        e.Handled = True
                    End If
                End If
                ' A key arriving with the caret at or past MinLength is dropped, even if the
                ' branches above left it unhandled.
                If Me.SelectionStart >= MinLength Then
                    e.Handled = True
                End If
            Else
                ' Backspace is always let through to the TextBox. The field updates below last
                ' only until the next key press recomputes both fields from the text.
                e.Handled = False
                If textLen - LastDel = 1 Then
                    SegmentIndex.Value = SegmentIndex.Value - 1
                    If LastDel > -1 Then
                        CaretInSegment.Value = 2
                    Else
                        CaretInSegment.Value = CaretInSegment.Value - 1
                    End If
                Else
                    If LastDel > -1 Then
                        CaretInSegment.Value = textLen - LastDel - 1
                    Else
                        CaretInSegment.Value = textLen - 1
                    End If
                End If

            End If
        ElseIf Not Char.IsDigit(e.KeyChar) And (_Stencil = Stencils.HHMM12 Or _Stencil = Stencils.HHMMSS12) Then
            CType(Parent, DateTimeBox).AMPM.Text = IIf(CType(Parent, DateTimeBox).AMPM.Text = "AM", "PM", "AM")
            e.Handled = True
        Else
            ' Under the 24-hour stencils any other character is dropped with a tooltip whose
            ' default text is two resource strings with the delimiter between them.
            e.Handled = True
            DoToolTip(IIf(ErrMessageNumericOnly = "", Resources.gs_DateTimeTextBox_ErrMessageNumericOnly + _DelimiterChar + Resources.gs_DateTimeTextBox_ErrMessageNumericOnly2, ErrMessageNumericOnly))
        End If
    End Sub
    ''' <summary>
    ''' Shapes year-first date entry. Year digits go in as typed, and a fifth digit first closes the
    ''' year with a delimiter. A delimiter typed after one to three year digits fills in a century.
    ''' A month digit above 1 becomes "0" plus the digit, and a month over 12 is split into month 01
    ''' and a day. The day is then checked against the month and year, with only a tooltip on
    ''' failure.
    ''' </summary>
    Private Sub YYYYMMDDtextbox(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim textLen As Integer = Me.Text.Length
        ' LastDel here is the last delimiter in the whole text; with the caret at the end, where
        ' all shaping happens, it is also the last one before the caret.
        Dim LastDel As Integer = Me.Text.LastIndexOf(_DelimiterChar)
        CaretInSegment.Value = Me.SelectionStart - Microsoft.VisualBasic.Mid(Me.Text, 1, Me.SelectionStart).LastIndexOf(_DelimiterChar)
        SegmentIndex.Value = 0
        With SegmentIndex
            .BackColor = Me.BackColor
            .ForeColor = Me.ForeColor
            .ColorBool = True
            .Width = textLen
            .Height = LastDel
            .font = True
        End With
        Dim ToSearch As String
        ToSearch = (Microsoft.VisualBasic.Mid(Me.Text, 1, Me.SelectionStart))
        Dim i As Integer = 1
        Dim Res As Integer = 0
        Do
            Res = InStr((Microsoft.VisualBasic.Mid(ToSearch, i)), _DelimiterChar, CompareMethod.Binary)
            If Res > 0 Then
                SegmentIndex.Value = SegmentIndex.Value + 1
                i = i + Res
            Else
                Exit Do
            End If
        Loop
        ' Unlike in the time shaper, any key, letters included, clears a fully selected text. On
        ' an empty box this also sets CaretInSegment to 0, so the first year digit goes in
        ' unshaped.
        If Me.SelectedText = Me.Text Then
            LastDel = -1
            CaretInSegment.Value = 0
            SegmentIndex.Value = 0
            Me.Text = ""
            textLen = 0
        End If
        If Char.IsDigit(e.KeyChar) Or e.KeyChar.ToString = _DelimiterChar Or e.KeyChar = ControlChars.Back Then
            If e.KeyChar <> ControlChars.Back Then
                If textLen >= MinLength And Me.SelectedText <> Me.Text Then
                    e.Handled = True
                Else
                    If Me.SelectionStart = textLen Then
                        If e.KeyChar.ToString <> _DelimiterChar Then
                            ' Typing a fifth year digit or a third month digit first closes the
                            ' field with a delimiter: "2024" and 0 give "2024/0".
                            If (CaretInSegment.Value = 5 And SegmentIndex.Value < 1) Or (CaretInSegment.Value = 3 And SegmentIndex.Value = 1) Then
                                If e.KeyChar.ToString <> _DelimiterChar Then
                                    SegmentIndex.Value = SegmentIndex.Value + 1
                                    Me.AppendText(_DelimiterChar)
                                End If
                            End If
                            ToolTipDate.SetToolTip(Me, "")
                            ' Month and day fields take this path for their second digit or for a
                            ' first digit above 1; for example, "2024/" and 5 give "2024/05/".
                            If (CaretInSegment.Value = 2 Or CInt(e.KeyChar.ToString) > 1) And (SegmentIndex.Value = 1 Or SegmentIndex.Value = 2) Then 'Days
                                Dim resetMonths As Boolean
                                If LastDel = -1 Then
                                    resetMonths = True
                                Else
                                    resetMonths = False
                                End If
                                Dim str1, strNew As String
                                str1 = e.KeyChar.ToString
                                strNew = IIf(resetMonths, str1, Me.Text.Substring(LastDel + 1) & e.KeyChar.ToString)
                                If (CaretInSegment.Value = 1 Or CaretInSegment.Value = 5) And SegmentIndex.Value < 2 Then
                                    Me.AppendText("0")
                                    Me.AppendText(e.KeyChar.ToString)
                                ElseIf CaretInSegment.Value < 3 Then
                                    Me.AppendText(e.KeyChar.ToString)
                                End If
                                If LastDel < 0 Or LastDel = 4 Then
                                    ' A two-digit month over 12 becomes month 01, with the second
                                    ' digit starting the day: "2024/1" and 3 give "2024/01/3". A
                                    ' second digit above 3 cannot start a day, so "2024/1" and 5
                                    ' give "2024/01/05".
                                    If CInt(strNew) > 12 Then
                                        Dim mytb As BlockString = DefineBlock(Me.Text.Insert(5, "0"))

                                        If CInt(strNew.Substring(1, 1)) > 3 Then
                                            Me.Text = mytb.Text.Insert(7, _DelimiterChar & "0")
                                            SegmentIndex.Value = SegmentIndex.Value + 1
                                            Me.AppendText("")
                                        Else
                                            Me.Text = mytb.Text.Insert(7, _DelimiterChar)
                                            SegmentIndex.Value = SegmentIndex.Value + 1
                                            Me.AppendText("")
                                        End If

                                    Else
                                        Me.AppendText(_DelimiterChar)
                                        SegmentIndex.Value = SegmentIndex.Value + 1
                                    End If
                                    e.Handled = True
                                Else
                                    If SegmentIndex.Value = 2 Then
                                        ' A first day digit above 3 is padded, so 5 becomes "05".
                                        ' The day is then checked against the month at index 5
                                        ' and the year typed first. An invalid day only shows a
                                        ' tooltip, and the digits stay.
                                        If (CInt(Microsoft.VisualBasic.Mid(strNew, 1, 1))) > 3 Then
                                            Dim mytb As BlockString = DefineBlock(Me.Text.Insert(8, "0"))
                                            Me.Text = mytb.Text.Insert(8, "")
                                            SegmentIndex.Value = SegmentIndex.Value + 1
                                        End If
                                        Dim temp As String
                                        temp = Me.Text.Substring(5, 2)
                                        If Not ValidMonthDay(CInt(Replace(temp, _DelimiterChar, "")), CInt(strNew), CInt(Me.Text.Substring(0, 4))) Then
                                            DoToolTip(IIf(ErrMessageRightDay = "", Resources.gs_DateTimeTextBox_ErrMessageRightDayYYYYMMDD, ErrMessageRightDay))
                                        ElseIf CaretInSegment.Value = 2 Then
                                            SegmentIndex.Value = SegmentIndex.Value + 1
                                        End If
                                        e.Handled = True
                                    Else
                                        Me.AppendText(_DelimiterChar)
                                        SegmentIndex.Value = SegmentIndex.Value + 1
                                        e.Handled = True
                                    End If
                                End If
                            ElseIf CaretInSegment.Value = 1 And CInt(e.KeyChar.ToString) > 1 And (SegmentIndex.Value = 1 Or SegmentIndex.Value = 2) Then 'months
                                If CaretInSegment.Value = 1 Then Me.AppendText("0")
                                Me.AppendText(e.KeyChar.ToString)

                                If SegmentIndex.Value < 2 Then
                                    Me.AppendText(_DelimiterChar)
                                    SegmentIndex.Value = SegmentIndex.Value + 1
                                End If

                                e.Handled = True
                            ElseIf CaretInSegment.Value > 2 And SegmentIndex.Value = 3 Then
                                e.Handled = True
                            ElseIf CaretInSegment.Value = 1 And SegmentIndex.Value = 3 Then
                                ' years ultimate
                                If CInt(e.KeyChar.ToString) > 3 Then
                                    Me.AppendText("0")
                                    Me.AppendText(e.KeyChar.ToString)
                                    e.Handled = True
                                End If
                            End If
                        Else 'change position but delimiter pressed
                            ' A delimiter typed after one to three year digits completes a
                            ' four-digit year: "5" gives "2005/". Two digits get "19" above 29,
                            ' otherwise "20", so "87" gives "1987/" and "24" gives "2024/". Three
                            ' digits get "1" above 300, otherwise "2", so "987" gives "1987/" and
                            ' "024" gives "2024/".
                            If SegmentIndex.Value = 0 Then 'months
                                If CaretInSegment.Value > 1 And CaretInSegment.Value < 5 Then
                                    Dim mytb As BlockString = DefineBlock(IIf(LastDel = -1, Me.Text.Substring(LastDel + 1), Me.Text))
                                    If CaretInSegment.Value = 2 Then
                                        Me.Text = mytb.Text.Insert(LastDel + 1, "200")
                                    ElseIf CaretInSegment.Value = 3 Then
                                        Me.Text = mytb.Text.Insert(LastDel + 1, IIf(CInt(mytb.Text) > 29, "19", "20"))
                                    ElseIf CaretInSegment.Value = 4 Then
                                        Me.Text = mytb.Text.Insert(LastDel + 1, IIf(CInt(mytb.Text) > 300, "1", "2"))
                                    End If
                                    Me.AppendText(_DelimiterChar)
                                    SegmentIndex.Value = SegmentIndex.Value + 1
                                    e.Handled = True
                                End If
                            End If
                        End If
                    End If
                    ' A key arriving with the caret at or past MinLength is dropped, even if the
                    ' branches above left it unhandled.
                    If Me.SelectionStart >= MinLength Then
                        e.Handled = True
                    End If
                End If
            End If
        Else
            ' Any character other than a digit, the delimiter or backspace is dropped with a
            ' tooltip whose default text wraps the delimiter in two resource strings.
            e.Handled = True
            DoToolTip(IIf(ErrMessageNumericOnly = "", Resources.gs_DateTimeTextBox_ErrMessageNumericOnlyDDMMYY + _DelimiterChar + Resources.gs_DateTimeTextBox_ErrMessageNumericOnlyDDMMYY2, ErrMessageNumericOnly))
        End If
    End Sub
    ''' <summary>
    ''' Shapes entry for the month-first and day-first orders. Digits that cannot start a two-digit
    ''' field are padded with 0, either at once or when the next digit overflows the field. A
    ''' complete field is closed with a delimiter. A first field over its limit (12 for months, 31
    ''' for days) is split so its second digit starts the next field. Once month and day both exist,
    ''' the day is checked, with only a tooltip when invalid. The year is typed freely up to two or
    ''' four digits.
    ''' </summary>
    Private Sub MMDDYYYYtextbox(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim textLen As Integer = Me.Text.Length
        Dim LastDel As Integer = Me.Text.LastIndexOf(_DelimiterChar)
        CaretInSegment.Value = Me.SelectionStart - Microsoft.VisualBasic.Mid(Me.Text, 1, Me.SelectionStart).LastIndexOf(_DelimiterChar)
        SegmentIndex.Value = 0
        With SegmentIndex
            .BackColor = Me.BackColor
            .ForeColor = Me.ForeColor
            .ColorBool = True
            .Width = textLen
            .Height = LastDel
            .font = True
        End With
        Dim ToSearch As String
        ToSearch = (Microsoft.VisualBasic.Mid(Me.Text, 1, Me.SelectionStart))
        Dim i As Integer = 1
        Dim Res As Integer = 0
        Do
            Res = InStr((Microsoft.VisualBasic.Mid(ToSearch, i)), _DelimiterChar, CompareMethod.Binary)
            If Res > 0 Then
                SegmentIndex.Value = SegmentIndex.Value + 1
                i = i + Res
            Else
                Exit Do
            End If
        Loop
        ' Any key, letters included, clears a fully selected text. On an empty box this leaves
        ' CaretInSegment at 0, so a first digit is never padded on the spot. Under the MM orders,
        ' a first digit above 1 is still padded by the month check below, e.g. 5 gives "05/".
        If Me.SelectedText = Me.Text Then
            LastDel = -1
            CaretInSegment.Value = 0
            SegmentIndex.Value = 0
            Me.Text = ""
            textLen = 0
        End If
        If Char.IsDigit(e.KeyChar) Or e.KeyChar.ToString = _DelimiterChar Or e.KeyChar = ControlChars.Back Then
            If e.KeyChar <> ControlChars.Back Then
                If textLen >= MinLength And Me.SelectedText <> Me.Text Then
                    e.Handled = True
                Else
                    If Me.SelectionStart = textLen Then
                        If e.KeyChar.ToString <> _DelimiterChar Then
                            ' A third digit in the month or day field first closes that field with
                            ' a delimiter.
                            If CaretInSegment.Value = 3 And SegmentIndex.Value < 2 Then
                                If e.KeyChar.ToString <> _DelimiterChar Then
                                    SegmentIndex.Value = SegmentIndex.Value + 1
                                    Me.AppendText(_DelimiterChar)
                                End If
                            End If
                            ToolTipDate.SetToolTip(Me, "")
                            ' And binds tighter than Or, so this reads CaretInSegment = 2 Or (digit > 1
                            ' And SegmentIndex = 0 And an MM stencil). DD stencils therefore reach it
                            ' only on the second digit of a segment.
                            If CaretInSegment.Value = 2 Or CInt(e.KeyChar.ToString) > 1 And SegmentIndex.Value = 0 And (_Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY) Then 'months
                                Dim resetMonths As Boolean
                                If LastDel = -1 Then
                                    resetMonths = True
                                Else
                                    resetMonths = False
                                End If
                                Dim str1, strNew As String
                                str1 = e.KeyChar.ToString
                                strNew = IIf(resetMonths, str1, Me.Text.Substring(LastDel + 1) & e.KeyChar.ToString)
                                If SegmentIndex.Value < 2 Then
                                    If CaretInSegment.Value = 1 Then Me.AppendText("0")
                                    Me.AppendText(e.KeyChar.ToString)
                                    ' The first field has just reached one or two digits. Under
                                    ' the MM orders, "1" then "4" gives "01/04/", since 14
                                    ' overflows and 4 cannot start a day. "1" then "3" gives
                                    ' "01/3", and "1" then "2" gives "12/".
                                    If LastDel < 0 And Me.Text.Length < 3 Then
                                        If _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Then
                                            If (CInt(Me.Text)) > 12 Or ((CInt(Me.Text.Substring(0, 1))) > 1) Then
                                                Dim mytb As BlockString = DefineBlock(Me.Text.Insert(0, "0"))
                                                Dim secondDigitHigh As Boolean
                                                Try
                                                    secondDigitHigh = CInt(Me.Text.Substring(1, 1)) > 3
                                                Catch ex As Exception
                                                    secondDigitHigh = False
                                                End Try
                                                If CInt(Me.Text) > 13 And secondDigitHigh Then
                                                    Me.Text = mytb.Text.Insert(2, _DelimiterChar & "0")
                                                    SegmentIndex.Value = SegmentIndex.Value + 1
                                                    Me.AppendText(_DelimiterChar)
                                                Else
                                                    Me.Text = mytb.Text.Insert(2, _DelimiterChar)
                                                    Me.AppendText("")
                                                End If
                                                SegmentIndex.Value = SegmentIndex.Value + 1
                                            Else
                                                Me.AppendText(_DelimiterChar)
                                                SegmentIndex.Value = SegmentIndex.Value + 1
                                            End If
                                        ElseIf _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Then
                                            If CInt(Me.Text) > 31 Or ((CInt(Me.Text.Substring(0, 1))) > 3) Then
                                                Dim mytb As BlockString = DefineBlock(Me.Text.Insert(0, "0"))
                                                Me.Text = mytb.Text.Insert(2, _DelimiterChar)
                                                Me.AppendText("")
                                                SegmentIndex.Value = SegmentIndex.Value + 1
                                            Else
                                                Me.AppendText(_DelimiterChar)
                                                SegmentIndex.Value = SegmentIndex.Value + 1
                                            End If
                                        End If
                                        e.Handled = True
                                    Else
                                        ' The second field is now complete, and the day is checked
                                        ' against the month before the delimiter is added. "05/3"
                                        ' and 1 give "05/31/". "06/3" and 1 show a tooltip and
                                        ' leave "06/31" as it is. With no year yet, February
                                        ' follows the current year's leap status.
                                        If SegmentIndex.Value = 1 Then
                                            If _Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY Then
                                                If Not ValidMonthDay((CInt(Me.Text.Substring(0, LastDel))), (CInt(strNew))) Then
                                                    DoToolTip(IIf(ErrMessageRightDay = "", Resources.gs_DateTimeTextBox_ErrMessageRightDay0, ErrMessageRightDay))
                                                Else
                                                    Me.AppendText(_DelimiterChar)
                                                    SegmentIndex.Value = SegmentIndex.Value + 1
                                                End If
                                            ElseIf _Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY Then
                                                ' A second-field month over 12 is split with a 0 at
                                                ' offset 3: "25/1" and 3 give "25/01/3".
                                                If (CInt(strNew)) > 12 Then
                                                    Dim mytb As BlockString = DefineBlock(Me.Text.Insert(3, "0"))
                                                    Me.Text = mytb.Text.Insert(5, _DelimiterChar)
                                                    Me.AppendText("")
                                                    SegmentIndex.Value = SegmentIndex.Value + 1
                                                Else
                                                    If Not ValidMonthDay((CInt(strNew)), (CInt(Me.Text.Substring(0, LastDel)))) Then
                                                        DoToolTip(IIf(ErrMessageRightDay = "", Resources.gs_DateTimeTextBox_ErrMessageRightDay1, ErrMessageRightDay))
                                                    Else
                                                        Me.AppendText(_DelimiterChar)
                                                        SegmentIndex.Value = SegmentIndex.Value + 1
                                                    End If
                                                End If
                                            End If
                                            e.Handled = True
                                        End If
                                    End If
                                End If
                            ElseIf CaretInSegment.Value = 1 And CInt(e.KeyChar.ToString) > 3 And SegmentIndex.Value < 2 And (_Stencil = Stencils.MMDDYY Or _Stencil = Stencils.MMDDYYYY) Then 'days 
                                If CaretInSegment.Value = 1 Then Me.AppendText("0")
                                Me.AppendText(e.KeyChar.ToString)
                                Me.AppendText(_DelimiterChar)
                                SegmentIndex.Value = SegmentIndex.Value + 1
                                e.Handled = True
                            ElseIf CaretInSegment.Value = 1 And CInt(e.KeyChar.ToString) > 3 And SegmentIndex.Value < 1 And (_Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY) Then 'months
                                If CaretInSegment.Value = 1 Then Me.AppendText("0")
                                Me.AppendText(e.KeyChar.ToString)
                                Me.AppendText(_DelimiterChar)
                                SegmentIndex.Value = SegmentIndex.Value + 1
                                e.Handled = True
                            ElseIf CaretInSegment.Value = 1 And CInt(e.KeyChar.ToString) > 1 And SegmentIndex.Value = 1 And (_Stencil = Stencils.DDMMYY Or _Stencil = Stencils.DDMMYYYY) Then 'days
                                If CaretInSegment.Value = 1 Then Me.AppendText("0")
                                Me.AppendText(e.KeyChar.ToString)
                                Me.AppendText(_DelimiterChar)
                                SegmentIndex.Value = SegmentIndex.Value + 1
                                e.Handled = True
                                ' Esto quita la condición de que el usuario tiene que pulsar un 0 delante del año
                            ElseIf _Stencil = Stencils.DDMMYYYY Or _Stencil = Stencils.MMDDYYYY Then 'years
                                If CaretInSegment.Value = 1 And SegmentIndex.Value = 2 Then
                                    If CInt(e.KeyChar.ToString) > 2 Then
                                        DoToolTip(IIf(ErrMessageYearsStart = "", Resources.gs_DateTimeTextBox_ErrMessageYearsStart, ErrMessageYearsStart))
                                    End If
                                End If
                                If CaretInSegment.Value > 4 Then e.Handled = True
                            ElseIf (_Stencil = Stencils.DDMMYY Or _Stencil = Stencils.MMDDYY) Then
                                If CaretInSegment.Value > 2 Then
                                    e.Handled = True
                                End If
                            End If
                        Else 'change position but delimiter pressed
                            ' Both arms of the IIf yield the whole text. A delimiter typed right
                            ' after another delimiter inserts a 0 between them, so "05/" and "/"
                            ' give "05/0/". Anywhere else the delimiter is left to the TextBox.
                            Dim mytb As BlockString = DefineBlock(IIf(LastDel = -1, Me.Text.Substring(LastDel + 1), Me.Text))
                            If CaretInSegment.Value = 1 Then
                                Me.Text = mytb.Text.Insert(LastDel + 1, "0")
                                Me.AppendText(_DelimiterChar)
                                SegmentIndex.Value = SegmentIndex.Value + 1
                                e.Handled = True
                            End If
                        End If
                    End If
                    If Me.SelectionStart >= MinLength Then
                        e.Handled = True
                    End If
                End If
            Else
                ' Backspace is always let through. The field updates below last only until the
                ' next key press recomputes both fields from the text.
                e.Handled = False
                If textLen - LastDel = 1 Then
                    SegmentIndex.Value = SegmentIndex.Value - 1
                    If LastDel > -1 Then
                        CaretInSegment.Value = 2
                    Else
                        CaretInSegment.Value = CaretInSegment.Value - 1
                    End If
                Else
                    If LastDel > -1 Then
                        CaretInSegment.Value = textLen - LastDel - 1
                    Else
                        CaretInSegment.Value = textLen - 1
                    End If
                End If
            End If
        Else
            ' Any character other than a digit, the delimiter or backspace is dropped with a
            ' tooltip whose default text wraps the delimiter in two resource strings.
            e.Handled = True
            DoToolTip(IIf(ErrMessageNumericOnly = "", Resources.gs_DateTimeTextBox_ErrMessageNumericOnlyMMDD + _DelimiterChar + Resources.gs_DateTimeTextBox_ErrMessageNumericOnlyMMDD2, ErrMessageNumericOnly))
        End If
    End Sub
    ''' <summary>
    ''' Returns whether day can occur in month mon. Day 0 and any month outside 1-12 fail, months of
    ''' 31 and 30 days cap the day, and February uses the leap rule. yr defaults to -1, meaning the
    ''' current year. A two-digit yr maps 30-99 to 1930-1999 and 0-29 to 2000-2029, and larger years
    ''' are used as they are. Any exception makes the result True.
    ''' </summary>
    Public Function ValidMonthDay(ByVal mon As Integer, ByVal day As Integer, Optional ByVal yr As Integer = -1) As Boolean
        Dim feb As Integer
        Try
            If day = 0 Then
                Return False
            End If
            Select Case mon
                Case 1, 3, 5, 7, 8, 10, 12
                    If day > 31 Then
                        Return False
                    End If
                Case 2
                    If yr < 100 Then
                        If yr = -1 Then
                            yr = DateTime.Now.Year
                        Else
                            ' The string "20" + "24" is converted back to the Integer 2024 on
                            ' assignment.
                            yr = (IIf(yr > 29, "19", "20")) + Format(yr, "00")
                        End If
                    End If
                    ' A year divisible by 4, and either not by 100 or by 400, gets 29 days: 2024
                    ' and 2000 give 29, while 1900 and 2023 give 28. Each divisibility test checks
                    ' whether rounding the quotient to an integer leaves it unchanged.
                    feb = (IIf(CInt(yr / 4) - (yr / 4) = 0 And (CInt(yr / 100) - (yr / 100) <> 0 Or CInt(yr / 400) - (yr / 400) = 0), 29, 28))
                    If day > feb Then
                        Return False
                    End If
                Case 4, 6, 9, 11
                    If day > 30 Then
                        Return False
                    End If
                Case Else
                    Return False
            End Select
            Return True
        Catch
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Shows message as the box's tooltip and moves the mouse pointer onto the box, one pixel from
    ''' the left edge and halfway down, so the pointer rests over the control that carries the tip.
    ''' With ErrMessageVisible off, the tooltip is cleared instead.
    ''' </summary>
    Private Sub DoToolTip(ByVal message As String)
        If _ErrMessageVisible Then
            ToolTipDate.SetToolTip(Me, message)
            Cursor.Position = Me.PointToScreen(New Point(1, Me.Height / 2))
        Else
            ToolTipDate.SetToolTip(Me, "")
        End If
    End Sub

End Class
End Namespace
