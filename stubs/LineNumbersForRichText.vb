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
            ' Mono's GetLineFromCharIndex and GetFirstCharIndexFromLine count wrapped rows as lines, so
            ' each line is found by the line breaks of the text, from the one the top row belongs to.
            Dim text As String = Box.Text
            Dim above As String = text.Substring(0, Box.GetCharIndexFromPosition(New Point(1, 1)))
            Dim line As Integer = above.Split(ChrW(10)).Length - 1
            Dim start As Integer = above.LastIndexOf(vbLf) + 1
            Dim y As Integer
            Do
                y = Box.GetPositionFromCharIndex(start).Y
                If y > Height Then Exit Do
                TextRenderer.DrawText(e.Graphics, CStr(line + 1), Box.Font, New Point(2, y), ForeColor)
                line += 1
                start = text.IndexOf(vbLf, start) + 1
            Loop While start > 0
        End Sub
    End Class
End Namespace
