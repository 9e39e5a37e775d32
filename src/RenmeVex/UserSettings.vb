' Holds, as one value type, the settings for a paged table document: body text, header row, title,
' footer, page margins and size, grid lines, orientation and document metadata.
Namespace RenmeVex
Public Structure UserSettings
    ''' <summary>
    ''' As a Structure, every assignment copies all fields, and any font left unset holds Courier,
    ''' the pdfFont value of zero.
    ''' </summary>
    Public font As pdfFont
    Public fontSize As Integer
    Public textColor As Color
    Public FirstRowIsHeaders As Boolean
    Public HeadersOnEachPage As Boolean
    Public HeadersFont As pdfFont
    Public HeadersTextColor As Color
    Public Title As String
    Public TitleFont As pdfFont
    Public TitleFontSize As Integer
    Public TitleColor As Color
    Public Footer As String
    Public FooterFont As pdfFont
    Public FooterFontSize As Integer
    Public FooterColor As Color
    Public pageMarginLeft As Integer
    Public pageMarginRight As Integer
    Public pageMarginTop As Integer
    Public pageMarginBottom As Integer
    Public pageWidth As Integer
    Public pageHeight As Integer
    Public pageLinesCount As Integer
    Public grid As Boolean
    Public gridWidth As Double
    Public gridColor As Color
    Public landScape As Boolean
    Public docTitle As String
    Public author As String
End Structure
End Namespace
