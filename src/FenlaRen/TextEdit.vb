' A rich text box that records the key code of each key message it processes, and stores a
' not-empty flag and a problem color that it does not act on itself.
Namespace FenlaRen
Public Class TextEdit
	Inherits System.Windows.Forms.RichTextBox
	Public PreProcessKey As Integer
	Private _notEmptyOnly As Boolean
	Public Property notEmptyOnly() As Boolean
		Get
			Return _notEmptyOnly
		End Get
		Set(ByVal Value As Boolean)
			_notEmptyOnly = Value
		End Set
	End Property
	Private _problemColor As Color
	Public Property ProblemColor() As Color
		Get
			Return _problemColor
		End Get
		Set(ByVal Value As Color)
			_problemColor = Value
		End Set
	End Property
	Protected Overrides Function ProcessKeyMessage(ByRef m As System.Windows.Forms.Message) As Boolean
		' WParam carries the key's code; it is saved before the base call, so it is recorded
		' whatever the base handling returns.
		PreProcessKey = m.WParam.ToInt32
		Return MyBase.ProcessKeyMessage(m)
	End Function
End Class
End Namespace
