' Loads an image file and records its decoded image and file information, so a single copy can be
' shared by the documents that use it.
Imports System, System.Collections, System.Math
Imports System.IO
Imports System.Drawing.Imaging, System.Drawing


Namespace PDFexport
Public Class ImageData
    Private ReadOnly sFileName As String
    Friend ReadOnly image As System.Drawing.Image
    Friend ReadOnly fiImage As System.IO.FileInfo
    ''' <summary>
    ''' Defaults to zero until assigned.
    ''' </summary>
    Friend iObjId As Integer

    Public Sub New(ByVal sFileName As String)
        Me.sFileName = sFileName
        ' Image.FromFile throws if the file is missing or not a readable image, so construction
        ' fails.
        image = System.Drawing.Image.FromFile(sFileName)
        fiImage = New System.IO.FileInfo(sFileName)
    End Sub

End Class
End Namespace
