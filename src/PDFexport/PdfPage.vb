' Holds per-page state: an object number, a font table with initial capacity 50, and flags for
' which PDF procedure sets the page uses.
Imports System, System.Collections, System.Math, System.Text
Namespace PDFexport
Public Class PdfPage
    Friend iObjId As Int32
    Friend ht_FontProp As New Hashtable(50)

    Friend bProcSet_PDF As Boolean = False
    Friend bProcSet_Text As Boolean = False
    Friend bProcSet_ImageB As Boolean = False
    Friend bProcSet_ImageC As Boolean = False

End Class
End Namespace
