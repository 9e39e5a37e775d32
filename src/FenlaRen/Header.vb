' A header is a cell fixed at row 0 that stores its column separately and reports it through the
' overridden ColumnNumber. Grid makes one header for each column style.
Namespace FenlaRen
Public Class Header
    Inherits Cell

    Public Sub New(ByVal Column As Integer, ByVal HeaderFont As Font, ByVal HeaderAlignment As HorizontalAlignment, _
        ByVal HeaderLocation As RectangleF, ByVal HeaderText As String)
        MyBase.New(0, Column, HeaderFont, HeaderAlignment, HeaderLocation, HeaderText)
        prvt_Column = Column
    End Sub

    Public Overrides ReadOnly Property ColumnNumber() As Integer
        Get
            Return prvt_Column
        End Get
    End Property
    Private prvt_Column As Integer
End Class
End Namespace
