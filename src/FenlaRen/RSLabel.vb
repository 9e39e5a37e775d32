' Label subclass that stores each key message's WParam in PreProcessKey.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Namespace FenlaRen
Public Class RSLabel
    Inherits Label

    Public PreProcessKey As Integer

    Protected Overrides Function ProcessKeyMessage(ByRef m As Message) As Boolean

        ' The function has no Return, so it yields False.
        PreProcessKey = m.WParam.ToInt32()

    End Function

End Class
End Namespace
