Namespace FenlaRen
''' <summary>
''' The program's message strings, kept in Resources.resx beside this file.
''' </summary>
Public NotInheritable Class Resources
    Private Shared ReadOnly MessageStrings As New System.Resources.ResourceManager(GetType(Resources))

    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageMaxHours As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageMaxHours")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageMaxMinutes As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageMaxMinutes")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageMaxSeconds As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageMaxSeconds")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageMaxMonths As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageMaxMonths")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageMaxMonths0 As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageMaxMonths0")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageMaxMonths2 As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageMaxMonths2")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageRightDay As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageRightDay")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageRightDay0 As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageRightDay0")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageRightDay1 As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageRightDay1")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageRightDayYYYYMMDD As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageRightDayYYYYMMDD")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageNumericOnly As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageNumericOnly")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageNumericOnly2 As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageNumericOnly2")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageNumericOnlyDDMMYY As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageNumericOnlyDDMMYY")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageNumericOnlyDDMMYY2 As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageNumericOnlyDDMMYY2")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageNumericOnlyMMDD As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageNumericOnlyMMDD")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageNumericOnlyMMDD2 As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageNumericOnlyMMDD2")
    Public Shared ReadOnly gs_DateTimeTextBox_ErrMessageYearsStart As String = MessageStrings.GetString("gs_DateTimeTextBox_ErrMessageYearsStart")
End Class
End Namespace
