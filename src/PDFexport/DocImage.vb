' Describes an image placed in a document at a given height and width. When added to a document,
' it reuses the ImageData already cached there under the same file name, so each file is loaded
' only once per document.
Imports System, System.Collections, System.Math
Imports System.Drawing.Imaging, System.Drawing


Namespace PDFexport
Public Class DocImage : Inherits DocObj
    Private ReadOnly sFileName As String
    Friend imageData As ImageData

    ''' <summary>
    ''' Height comes before width in the argument order.
    ''' </summary>
    Public Sub New(ByVal sFileName As String, ByVal rHeight As Double, ByVal rWidth As Double)
        Me.sFileName = sFileName
        Me.rHeight = rHeight
        Me.rWidth = rWidth
    End Sub

    Protected Friend Overrides Sub OnAdded()
        ' If no entry exists for this file name, a new ImageData is loaded and stored under that
        ' name.
        imageData = CType(Me.PdfDoc.ht_ImageData.Item(sFileName), ImageData)
        If imageData Is Nothing Then
            imageData = New ImageData(sFileName)

            Me.PdfDoc.ht_ImageData.Add(sFileName, imageData)
        End If
    End Sub

End Class
End Namespace
