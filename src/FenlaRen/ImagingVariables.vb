' Decodes a byte array of encoded image data into an Image, returning Nothing instead of throwing
' when the bytes are null or unreadable.
Imports System
Imports System.Drawing
Imports System.IO
Imports System.Security.Cryptography
Namespace FenlaRen
Partial Public Class ImagingVariables
#Region "Imaging Functions"
    Public Function StringImage(ByVal ImgByte As Byte()) As System.Drawing.Image
        Try
            ' FromStream detects the format from the bytes themselves, so any format GDI+ can
            ' decode is accepted.
            Return Drawing.Image.FromStream(New MemoryStream(ImgByte))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region
End Class
End Namespace
