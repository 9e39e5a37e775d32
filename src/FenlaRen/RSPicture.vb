' Picture box that stores each key message's WParam in a public integer, exposing the last key
' message it handled.
Imports System
Imports System.Windows.Forms

Namespace FenlaRen
    Public Class RSPicture
        Inherits System.Windows.Forms.PictureBox

        Public PreProcessKey As Integer
        Protected Overrides Function ProcessKeyMessage(ByRef m As System.Windows.Forms.Message) As Boolean
            PreProcessKey = m.WParam.ToInt32
        End Function
    End Class
End Namespace
