Namespace FenlaRen

    Public Class RSDateTimePicker
        Inherits DateTimePicker

        Public PreProcessKey As Integer


        Protected Overrides Function ProcessKeyMessage(ByRef m As System.Windows.Forms.Message) As Boolean

            ' Each key message overwrites this; the key then goes on as the picker's own.
            PreProcessKey = m.WParam.ToInt32
            Return MyBase.ProcessKeyMessage(m)

        End Function
    End Class
End Namespace
