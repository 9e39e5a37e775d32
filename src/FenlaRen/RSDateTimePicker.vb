Namespace FenlaRen

    Public Class RSDateTimePicker
        Inherits DateTimePicker

        Public PreProcessKey As Integer


        Protected Overrides Function ProcessKeyMessage(ByRef m As System.Windows.Forms.Message) As Boolean

            ' Each key message overwrites this; returning False leaves the key unhandled.
            PreProcessKey = m.WParam.ToInt32

        End Function
    End Class
End Namespace
