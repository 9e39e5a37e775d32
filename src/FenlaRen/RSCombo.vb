Option Explicit On
Option Strict On

Namespace FenlaRen
Public Class RSCombo
    Inherits ComboBox
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = 257 Then Exit Sub
        MyBase.WndProc(m)
    End Sub
End Class
End Namespace
