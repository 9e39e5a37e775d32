' Describes a line with a registered pen, storing rX and rY in the inherited width and height
' fields.
Imports System, System.Collections, System.Math
Imports System.IO, System.Text

Namespace PDFexport
Public Class DocLine : Inherits DocObj

    Public penProp As PenProp

    Public Sub New(ByVal penProp As PenProp, ByVal rX As Double, ByVal rY As Double)
        ' Keeps the registered pen rather than the argument.
        Me.penProp = penProp.GetPenProp_Registered()
        Me.rWidth = rX
        Me.rHeight = rY
    End Sub

End Class
End Namespace
