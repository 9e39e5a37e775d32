Imports System
Imports System.Drawing
Imports System.IO
Imports System.Security.Cryptography
Namespace FenlaRen
Partial Public Class ImagingVariables
#Region "Imaging Functions"
    ''' <summary>
    ''' Returns Nothing, never throws, when the bytes are null or not a readable picture.
    ''' </summary>
    Public Function StringImage(ByVal ImgByte As Byte()) As System.Drawing.Image
TryAgain:
        Dim DoThis As Integer = 1
        If DoThis <> 0 Then
            Try
                ' The stream stays open; Image.FromStream needs it while the image lives.
                Return Drawing.Image.FromStream(New MemoryStream(ImgByte))
            Catch ex As Exception
                Dim ret As Image = Nothing
                Return ret
            End Try
        Else
            GoTo TryAgain
        End If
    End Function
#End Region
End Class
End Namespace
