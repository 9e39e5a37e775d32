' Numeric text box whose limits (minimum, maximum, decimal places, decimal delimiter) and error
' messages are set as properties. OnGotFocus snapshots the text. OnKeyUp checks the limits while
' the user types, through CheckLimits, which reports problems through ShowToolTip. OnLostFocus
' enforces the limits, restoring the snapshot when the value is out of range. Values are compared
' as Double after the delimiter is replaced with ".", and a MinValue or MaxValue of zero turns
' that limit off.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports system.Reflection

Namespace FenlaRen
Public Class NumericTextBox
    Public Sub New()
        MyBase.New()
        myInitializeComponent()
    End Sub

    ''' <summary>
    ''' Cleared at the end of every CheckLimits call, so after each key up it stays False until code
    ''' elsewhere sets it again.
    ''' </summary>
    Public forNavigation As Boolean     'Tengo que dejarlo publico
    Private _strDelimiterChar As String
    'Properties ...
    Public Property DelimiterChar() As String 'this property can be set at DESIGNTIME or in Runtime
        Get
            Return _strDelimiterChar
        End Get
        Set(ByVal Value As String)
            _strDelimiterChar = Value
        End Set
    End Property

    Private _IntegerOnly As Boolean
    Public Property IntegerOnly() As Boolean
        Get
            Return _IntegerOnly
        End Get
        Set(ByVal Value As Boolean)
            _IntegerOnly = Value
        End Set
    End Property

    Private _bPositiveOnly As Boolean
    Public Property PositiveOnly() As Boolean
        Get
            Return _bPositiveOnly
        End Get
        Set(ByVal Value As Boolean)
            _bPositiveOnly = Value
        End Set
    End Property

    Private _bNotEmptyOnly As Boolean
    Public Property notEmptyOnly() As Boolean
        Get
            Return Me._bNotEmptyOnly
        End Get
        Set(ByVal Value As Boolean)
            Me._bNotEmptyOnly = Value
        End Set
    End Property

    Private _ProblemColor As System.Drawing.Color
    Public Property ProblemColor() As System.Drawing.Color
        Get
            Return _ProblemColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _ProblemColor = Value
        End Set
    End Property
    Private struToogleStructure As serProblemToogle
    Private struLastToogleStructure As serProblemToogle
    Private _DefaultValue As Double
    Public Property DefaultValue() As Double
        Get
            Return _DefaultValue
        End Get
        Set(ByVal Value As Double)
            _DefaultValue = Value
        End Set
    End Property
    Private _MaxValue As Double 'this property can be set at DESIGNTIME or in Runtime
    Public Property MaxValue() As Double
        Get
            Return _MaxValue
        End Get
        Set(ByVal Value As Double)
            _MaxValue = Value
        End Set
    End Property
    Private _MinValue As Double 'this property can be set at DESIGNTIME or in Runtime
    Public Property MinValue() As Double
        Get
            Return _MinValue
        End Get
        Set(ByVal Value As Double)
            _MinValue = Value
        End Set
    End Property
    Private _DecimalLength As Integer 'this property can be set at DESIGNTIME or in Runtime
    Public Property DecimalLength() As Integer
        Get
            Return _DecimalLength
        End Get
        Set(ByVal Value As Integer)
            _DecimalLength = Value
        End Set
    End Property
    Private _eErrMessage As Boolean 'this property can be set at DESIGNTIME or in Runtime
    Public Property ErrMessageVisible() As Boolean
        Get
            Return _eErrMessage
        End Get
        Set(ByVal Value As Boolean)
            _eErrMessage = Value
        End Set
    End Property

    'Mormal Fields
    Public ErrMessageNumericOnly As String
    Public ErrMessageDigits As String
    Public ErrMessageMinValue As String
    Public ErrMessageMaxValue As String
    Public ErrMessageIntegerOnly As String
    Public ErrMessagePositiveOnly As String
    Private strText As String
    ''' <summary>
    ''' Text as it was when focus arrived; OnLostFocus puts it back when the final value breaks a
    ''' limit.
    ''' </summary>
    Private strOriginalText As String

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)

        Me.strOriginalText = MyBase.Text
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        Try

            ' Text that cannot be converted throws here and is caught, leaving the text unchanged.
            ' The Finally block still raises LostFocus.
            If Not _MinValue = 0 AndAlso CDbl(IIf(_strDelimiterChar = ".", MyBase.Text, Replace(MyBase.Text, _strDelimiterChar, "."))) < _MinValue Then
                MyBase.Text = strOriginalText
            ElseIf Not _MaxValue = 0 AndAlso CDbl(IIf(_strDelimiterChar = ".", MyBase.Text, Replace(MyBase.Text, _strDelimiterChar, "."))) > _MaxValue Then
                MyBase.Text = strOriginalText
            Else
                If Me.DecimalLength <> 0 Then
                    Dim iposition As Integer
                    iposition = InStr(Text, _strDelimiterChar, CompareMethod.Binary)
                    If iposition > 0 Then
                        ' InStr is 1-based. With DecimalLength 2, "12.345" has the delimiter at 3,
                        ' and 6 - 3 = 3 > 2, so Substring(0, 5) keeps "12.34". Exit Sub still runs
                        ' the Finally block but skips the zero-value check below.
                        If Text.Length - iposition > Me.DecimalLength Then
                            Text = Text.Substring(0, iposition + Me.DecimalLength)
                            Exit Sub
                        End If
                    End If
                End If
                ' A value of zero, such as "0" or "0.00", counts as empty and is replaced by the
                ' snapshot.
                If Me._bNotEmptyOnly AndAlso CDbl(Me.Text) = 0 Then
                    MyBase.Text = strOriginalText
                End If
                Exit Sub
            End If
        Catch ex As Exception
        Finally
            MyBase.OnLostFocus(e)
        End Try
    End Sub 'OnLostFocus

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)

        CheckLimits(Me, e)
        MyBase.OnKeyUp(e)
    End Sub

    Private Sub CheckLimits(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The length test holds back the minimum warning while the number is still being
            ' typed. With MinValue 100, "5" and "50" are shorter than "100" and pass silently,
            ' while "050" is flagged. Unlike the maximum check, this one leaves the text
            ' unchanged.
            If Not _MinValue = 0 AndAlso (CDbl(IIf(_strDelimiterChar = ".", MyBase.Text, Replace(MyBase.Text, _strDelimiterChar, "."))) < _MinValue And Len(Text) >= Len(CStr(_MinValue))) Then
                ShowToolTip(IIf(ErrMessageMinValue = "", "Minimum value: " & _MinValue, ErrMessageMinValue))
            End If
            If Not _MaxValue = 0 AndAlso CDbl(IIf(_strDelimiterChar = ".", MyBase.Text, Replace(MyBase.Text, _strDelimiterChar, "."))) > _MaxValue Then
                ' A value above the maximum is reverted to strText at once, for example typing
                ' "1000" with MaxValue 100.
                MyBase.Text = strText
                ShowToolTip(IIf(ErrMessageMaxValue = "", "Maximum value: " & _MaxValue, ErrMessageMaxValue))
            End If
        Catch ex As Exception
        End Try
        Me.forNavigation = False
    End Sub

    Private Sub PopupToolTip(ByVal sender As Object, ByVal e As EventArgs)
        Me.toolTip1.SetToolTip(Me, "")
    End Sub

    Private Sub ShowToolTip(ByVal Message As String)

        If _eErrMessage Then
            Me.toolTip1.SetToolTip(Me, Message)
            ' Moves the mouse pointer over the control, one pixel in from the left at half its
            ' height, so the pointer rests where the tooltip is shown.
            System.Windows.Forms.Cursor.Position = Me.PointToScreen(New Point(1, Me.Height / 2))
        Else
            ' With messages turned off, the tooltip is emptied so an earlier message does not
            ' linger.
            Me.toolTip1.SetToolTip(Me, "")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The constructor sets only iLast; the other members keep their default values.
    ''' </summary>
    Private Structure serProblemToogle
        Public iLast As Integer
        Public colors As Color
        Public colorsNewvalue As Color
        Public bChange As Boolean
        Public iStartSelection As Integer
        Public iLastEnd As Integer
        Public bLastCTRLPressed As Boolean
        Public Sub New(ByVal Value As Integer)
            iLast = Value
        End Sub

    End Structure
End Class
End Namespace
