Namespace FenlaRen
''' <summary>
''' One cell of a Grid to print: its place and size, its text, font and alignment.
''' </summary>
Public Class Cell
    Public RowNumber As Integer
    Private prvt_Column As Integer
    Public Location As RectangleF
    Public Text As String
    Public Font As Font
    Public Alignment As HorizontalAlignment

    Public Sub New(ByVal Row As Integer, ByVal Column As Integer, ByVal CellFont As Font, _
        ByVal CellAlignment As HorizontalAlignment, ByVal CellLocation As RectangleF, ByVal CellText As String)
        RowNumber = Row
        prvt_Column = Column
        Font = CellFont
        Alignment = CellAlignment
        Location = CellLocation
        Text = CellText
    End Sub

    Public Overridable ReadOnly Property ColumnNumber() As Integer
        Get
            Return prvt_Column
        End Get
    End Property

    Public ReadOnly Property Width() As Single
        Get
            Return Location.Width
        End Get
    End Property

    Public ReadOnly Property Height() As Single
        Get
            Return Location.Height
        End Get
    End Property
End Class
End Namespace
