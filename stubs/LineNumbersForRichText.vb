' Stand-in for the third-party line-number gutter LineNumbersControlForRichTextBox, which no
' package serves: a plain control that sits left of ParentRichTextBox, as tall as it, and draws
' the number of each visible line of its text.
Namespace LineNumbersControlForRichTextBox
    Public Class LineNumbersForRichText
        Inherits System.Windows.Forms.Control

        Private WithEvents Box As RichTextBox

        Public Sub New()
            Me.DoubleBuffered = True
        End Sub

        Public Property ParentRichTextBox() As RichTextBox
            Get
                Return Box
            End Get
            Set(ByVal Value As RichTextBox)
                Box = Value
                Follow(Nothing, Nothing)
            End Set
        End Property

        Private Sub Follow(ByVal sender As Object, ByVal e As EventArgs) Handles Box.TextChanged, Box.VScroll, Box.Resize, Box.LocationChanged, Box.FontChanged
            If Box Is Nothing Then Exit Sub
            ' Wide enough for the highest line number, and placed just left of the text box.
            Width = TextRenderer.MeasureText(CStr(Box.Lines.Length + 1), Box.Font).Width + 4
            SetBounds(Box.Left - Width, Box.Top, Width, Box.Height)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Box Is Nothing OrElse Box.TextLength = 0 Then Exit Sub
            Dim line As Integer = Box.GetLineFromCharIndex(Box.GetCharIndexFromPosition(New Point(1, 1)))
            Dim lines As Integer = Box.Lines.Length
            Dim y As Integer
            Do While line < lines
                y = Box.GetPositionFromCharIndex(Box.GetFirstCharIndexFromLine(line)).Y
                If y > Height Then Exit Do
                TextRenderer.DrawText(e.Graphics, CStr(line + 1), Box.Font, New Point(2, y), ForeColor)
                line += 1
            Loop
        End Sub
    End Class
End Namespace
