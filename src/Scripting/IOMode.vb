' Declares IOMode only when OnlyLateBinding is set; otherwise Scripting is imported instead.
#If OnlyLateBinding Then
#Else
Imports Scripting

#End If

#If OnlyLateBinding Then
Namespace Scripting
    Public Enum IOMode
        ForReading = 1
        ForWriting = 2
        ''' <summary>
        ''' The values skip numbers: appending is 8, not 3.
        ''' </summary>
        ForAppending = 8
    End Enum
End Namespace
#End If
