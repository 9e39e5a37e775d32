Namespace FenlaRen
Public Class Header
    Inherits Cell
    ''' <summary>
    ''' Reports this header's own stored column number, not the inherited one.
    ''' </summary>
    Public Overrides ReadOnly Property ColumnNumber() As Integer
        Get
            Return prvt_Columns
        End Get
    End Property
    Private prvt_Columns As Integer
End Class
End Namespace
