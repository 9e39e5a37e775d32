Namespace RenmeVex
''' <summary>
''' The editor's run-time settings. Those kept between runs are FenlaRen.GlobalSettings under
''' other names; the rest are the open document's state and the options with no dialog yet.
''' </summary>
Public NotInheritable Class Glob
    Public Shared HideGridPage As Boolean
    Public Shared HideBrowserPage As Boolean
    Public Shared HideTextPage As Boolean
    Public Shared HideTreePage As Boolean
    Public Shared HideSchemaTree As Boolean
    ''' <summary>Encoding and standalone of the open document's declaration.</summary>
    Public Shared Encod As String = "UTF-8"
    Public Shared Standalone As String = "yes"
    ''' <summary>Name of the open document's root element.</summary>
    Public Shared RootElementName As String = ""
    Public Shared ByteOrderMark As String = ""
    Public Shared LevelDepth As Integer
    Public Shared bLockSelChanged As Boolean
    Public Shared bTreeMouseIn As Boolean
    ''' <summary>0 writes Access type names in a database export, any other value SQL Server ones.</summary>
    Public Shared nDatabaseType As Integer
    Public Shared MsgTitle As String = Application.ProductName
    Public Shared ShowConvertFields As Boolean = True
    Public Shared ShowConvertFieldsFirstRow As Boolean = True

    Public Shared ReadOnly Property TempFolder() As String
        Get
            Return glbPath & "Temp\"
        End Get
    End Property

    Public Shared Property StartTab() As Integer
        Get
            Return glbFirstTab
        End Get
        Set(ByVal Value As Integer)
            glbFirstTab = Value
        End Set
    End Property

    Public Shared Property TextFontName() As String
        Get
            Return glbFntNm
        End Get
        Set(ByVal Value As String)
            glbFntNm = Value
        End Set
    End Property

    Public Shared Property TextFontSize() As String
        Get
            Return glbFntSz
        End Get
        Set(ByVal Value As String)
            glbFntSz = Value
        End Set
    End Property

    Public Shared Property TextFontStyle() As String
        Get
            Return glbFntStl
        End Get
        Set(ByVal Value As String)
            glbFntStl = Value
        End Set
    End Property

    Public Shared Property TreeFontName() As String
        Get
            Return glbTreeFont
        End Get
        Set(ByVal Value As String)
            glbTreeFont = Value
        End Set
    End Property

    Public Shared Property TreeFontSize() As String
        Get
            Return glbTreeFontSize
        End Get
        Set(ByVal Value As String)
            glbTreeFontSize = Value
        End Set
    End Property

    Public Shared Property TreeFontStyle() As String
        Get
            Return glbTreeFontStyle
        End Get
        Set(ByVal Value As String)
            glbTreeFontStyle = Value
        End Set
    End Property

    Public Shared Property DataBackColor() As String
        Get
            Return glbDGBackColor
        End Get
        Set(ByVal Value As String)
            glbDGBackColor = Value
        End Set
    End Property

    Public Shared Property DataForeColor() As String
        Get
            Return glbDGForeColor
        End Get
        Set(ByVal Value As String)
            glbDGForeColor = Value
        End Set
    End Property

    Public Shared Property GridColumnsBackColor() As String
        Get
            Return glbDGTtlBackColor
        End Get
        Set(ByVal Value As String)
            glbDGTtlBackColor = Value
        End Set
    End Property

    Public Shared Property GridColumnsForeColor() As String
        Get
            Return glbDGTtlForeColor
        End Get
        Set(ByVal Value As String)
            glbDGTtlForeColor = Value
        End Set
    End Property

    Public Shared Property GridAltRowBackColor() As String
        Get
            Return glbDGAltBackColor
        End Get
        Set(ByVal Value As String)
            glbDGAltBackColor = Value
        End Set
    End Property

    Public Shared Property GridAltRows() As Boolean
        Get
            Return glbDGAlternColors
        End Get
        Set(ByVal Value As Boolean)
            glbDGAlternColors = Value
        End Set
    End Property

    Public Shared Property GridFontName() As String
        Get
            Return glbXslGfont
        End Get
        Set(ByVal Value As String)
            glbXslGfont = Value
        End Set
    End Property

    Public Shared Property GridFontSize() As String
        Get
            Return glbXslGfontSize
        End Get
        Set(ByVal Value As String)
            glbXslGfontSize = Value
        End Set
    End Property

    Public Shared Property GridFontStyle() As String
        Get
            Return glbXslGfontStyle
        End Get
        Set(ByVal Value As String)
            glbXslGfontStyle = Value
        End Set
    End Property

    Public Shared Property bSyncTreeToText() As Boolean
        Get
            Return glbLcSc
        End Get
        Set(ByVal Value As Boolean)
            glbLcSc = Value
        End Set
    End Property

    Public Shared Property bSyncTextToTree() As Boolean
        Get
            Return glbLcSh
        End Get
        Set(ByVal Value As Boolean)
            glbLcSh = Value
        End Set
    End Property

    Public Shared Property HeaderFontStyle() As String
        Get
            Return glbXSLTtStyl
        End Get
        Set(ByVal Value As String)
            glbXSLTtStyl = Value
        End Set
    End Property

    Public Shared Property DataFontStyle() As String
        Get
            Return glbXSLOddStyl
        End Get
        Set(ByVal Value As String)
            glbXSLOddStyl = Value
        End Set
    End Property

    Public Shared Property ReplaceMnemonicCodes() As Boolean
        Get
            Return glbbRplc
        End Get
        Set(ByVal Value As Boolean)
            glbbRplc = Value
        End Set
    End Property

    Public Shared ReadOnly Property bIsDemoVersion() As Boolean
        Get
            Return glbDemo
        End Get
    End Property

    Public Shared Property XslTitleFont() As String
        Get
            Return glbXSLTtFnt
        End Get
        Set(ByVal Value As String)
            glbXSLTtFnt = Value
        End Set
    End Property

    Public Shared Property XslTitleSize() As String
        Get
            Return glbXSLTtSize
        End Get
        Set(ByVal Value As String)
            glbXSLTtSize = Value
        End Set
    End Property

    Public Shared Property XslTitleBackColor() As String
        Get
            Return glbXSLTtBClr
        End Get
        Set(ByVal Value As String)
            glbXSLTtBClr = Value
        End Set
    End Property

    Public Shared Property XslTitleForeColor() As String
        Get
            Return glbXSLTtFClr
        End Get
        Set(ByVal Value As String)
            glbXSLTtFClr = Value
        End Set
    End Property

    Public Shared Property XslTitleStyle() As String
        Get
            Return glbXSLTtStyl
        End Get
        Set(ByVal Value As String)
            glbXSLTtStyl = Value
        End Set
    End Property

    Public Shared Property XslOddFont() As String
        Get
            Return glbXSLOddFnt
        End Get
        Set(ByVal Value As String)
            glbXSLOddFnt = Value
        End Set
    End Property

    Public Shared Property XslOddSize() As String
        Get
            Return glbXSLOddSize
        End Get
        Set(ByVal Value As String)
            glbXSLOddSize = Value
        End Set
    End Property

    Public Shared Property XslOddBackColor() As String
        Get
            Return glbXSLOddBClr
        End Get
        Set(ByVal Value As String)
            glbXSLOddBClr = Value
        End Set
    End Property

    Public Shared Property XslOddForeColor() As String
        Get
            Return glbXSLOddFClr
        End Get
        Set(ByVal Value As String)
            glbXSLOddFClr = Value
        End Set
    End Property

    Public Shared Property XslOddStyle() As String
        Get
            Return glbXSLOddStyl
        End Get
        Set(ByVal Value As String)
            glbXSLOddStyl = Value
        End Set
    End Property

    Public Shared Property XslEvenFont() As String
        Get
            Return glbXSLEvnFnt
        End Get
        Set(ByVal Value As String)
            glbXSLEvnFnt = Value
        End Set
    End Property

    Public Shared Property XslEvenSize() As String
        Get
            Return glbXSLEvnSize
        End Get
        Set(ByVal Value As String)
            glbXSLEvnSize = Value
        End Set
    End Property

    Public Shared Property XslEvenBackColor() As String
        Get
            Return glbXSLEvnBClr
        End Get
        Set(ByVal Value As String)
            glbXSLEvnBClr = Value
        End Set
    End Property

    Public Shared Property XslEvenForeColor() As String
        Get
            Return glbXSLEvnFClr
        End Get
        Set(ByVal Value As String)
            glbXSLEvnFClr = Value
        End Set
    End Property

    Public Shared Property XslEvenStyle() As String
        Get
            Return glbXSLEvnStyl
        End Get
        Set(ByVal Value As String)
            glbXSLEvnStyl = Value
        End Set
    End Property

    Public Shared Property XslBackColor() As String
        Get
            Return glbXSLBgClr
        End Get
        Set(ByVal Value As String)
            glbXSLBgClr = Value
        End Set
    End Property

    Public Shared Property XslBorderWidth() As String
        Get
            Return glbXSLBdWdth
        End Get
        Set(ByVal Value As String)
            glbXSLBdWdth = Value
        End Set
    End Property

    Public Shared Property XslBorderColor() As String
        Get
            Return glbXSLBdClr
        End Get
        Set(ByVal Value As String)
            glbXSLBdClr = Value
        End Set
    End Property

    Public Shared Property XslBorderLightColor() As String
        Get
            Return glbXSLBdClrLgt
        End Get
        Set(ByVal Value As String)
            glbXSLBdClrLgt = Value
        End Set
    End Property

    Public Shared Property XslBorderDarkColor() As String
        Get
            Return glbXSLBdClrDrk
        End Get
        Set(ByVal Value As String)
            glbXSLBdClrDrk = Value
        End Set
    End Property

    Public Shared Property XslCellPadding() As String
        Get
            Return glbXSLCellP
        End Get
        Set(ByVal Value As String)
            glbXSLCellP = Value
        End Set
    End Property

    Public Shared Property XslCellSpacing() As String
        Get
            Return glbXSLCellS
        End Get
        Set(ByVal Value As String)
            glbXSLCellS = Value
        End Set
    End Property

End Class

''' <summary>
''' The XSL style set, the demo flag and the work folder under the names the XSL setup reads;
''' the shared image holder and colour conversion under the names the editor uses.
''' </summary>
Public Module EditorSettings
    ''' <summary>One image holder for the whole program.</summary>
    Public ReadOnly AppImages As New ImagingVariables
    Public ReadOnly ColorTools As New GlobFunctions

    Public Function StringToColor(ByVal str As String, Optional ByVal hexadecimal As Boolean = False) As Color
        Return ColorTools.StringToColor(str, hexadecimal)
    End Function

    Public ReadOnly Property RE() As Boolean
        Get
            Return glbDemo
        End Get
    End Property

    Public ReadOnly Property gWorkDir() As String
        Get
            Return Glob.TempFolder
        End Get
    End Property

    Public ReadOnly Property Mypath() As String
        Get
            Return glbPath & "Temp"
        End Get
    End Property

    ''' <summary>1 writes the HTML export as rows of CSS cells, any other value as a table.</summary>
    Public HTMLtype As Integer

    Public ReadOnly Property gAppName() As String
        Get
            Return Application.ProductName
        End Get
    End Property

    Public Property gTitleFont() As String
        Get
            Return glbXSLTtFnt
        End Get
        Set(ByVal Value As String)
            glbXSLTtFnt = Value
        End Set
    End Property

    Public Property gTitleFClr() As String
        Get
            Return glbXSLTtFClr
        End Get
        Set(ByVal Value As String)
            glbXSLTtFClr = Value
        End Set
    End Property

    Public Property gTitleBClr() As String
        Get
            Return glbXSLTtBClr
        End Get
        Set(ByVal Value As String)
            glbXSLTtBClr = Value
        End Set
    End Property

    Public Property gTitleStyle() As String
        Get
            Return glbXSLTtStyl
        End Get
        Set(ByVal Value As String)
            glbXSLTtStyl = Value
        End Set
    End Property

    Public Property gTitleSize() As String
        Get
            Return glbXSLTtSize
        End Get
        Set(ByVal Value As String)
            glbXSLTtSize = Value
        End Set
    End Property

    Public Property gOddFont() As String
        Get
            Return glbXSLOddFnt
        End Get
        Set(ByVal Value As String)
            glbXSLOddFnt = Value
        End Set
    End Property

    Public Property gOddFClr() As String
        Get
            Return glbXSLOddFClr
        End Get
        Set(ByVal Value As String)
            glbXSLOddFClr = Value
        End Set
    End Property

    Public Property gOddBClr() As String
        Get
            Return glbXSLOddBClr
        End Get
        Set(ByVal Value As String)
            glbXSLOddBClr = Value
        End Set
    End Property

    Public Property gOddStyle() As String
        Get
            Return glbXSLOddStyl
        End Get
        Set(ByVal Value As String)
            glbXSLOddStyl = Value
        End Set
    End Property

    Public Property gOddSize() As String
        Get
            Return glbXSLOddSize
        End Get
        Set(ByVal Value As String)
            glbXSLOddSize = Value
        End Set
    End Property

    Public Property gEvenFont() As String
        Get
            Return glbXSLEvnFnt
        End Get
        Set(ByVal Value As String)
            glbXSLEvnFnt = Value
        End Set
    End Property

    Public Property gEvenFClr() As String
        Get
            Return glbXSLEvnFClr
        End Get
        Set(ByVal Value As String)
            glbXSLEvnFClr = Value
        End Set
    End Property

    Public Property gEvenBClr() As String
        Get
            Return glbXSLEvnBClr
        End Get
        Set(ByVal Value As String)
            glbXSLEvnBClr = Value
        End Set
    End Property

    Public Property gEvenStyle() As String
        Get
            Return glbXSLEvnStyl
        End Get
        Set(ByVal Value As String)
            glbXSLEvnStyl = Value
        End Set
    End Property

    Public Property gEvenSize() As String
        Get
            Return glbXSLEvnSize
        End Get
        Set(ByVal Value As String)
            glbXSLEvnSize = Value
        End Set
    End Property

    Public Property gBgClr() As String
        Get
            Return glbXSLBgClr
        End Get
        Set(ByVal Value As String)
            glbXSLBgClr = Value
        End Set
    End Property

    Public Property gBorderClr() As String
        Get
            Return glbXSLBdClr
        End Get
        Set(ByVal Value As String)
            glbXSLBdClr = Value
        End Set
    End Property

    Public Property gBorderClrLgt() As String
        Get
            Return glbXSLBdClrLgt
        End Get
        Set(ByVal Value As String)
            glbXSLBdClrLgt = Value
        End Set
    End Property

    Public Property gBorderClrDrk() As String
        Get
            Return glbXSLBdClrDrk
        End Get
        Set(ByVal Value As String)
            glbXSLBdClrDrk = Value
        End Set
    End Property

    Public Property gBorder() As String
        Get
            Return glbXSLBdWdth
        End Get
        Set(ByVal Value As String)
            glbXSLBdWdth = Value
        End Set
    End Property

    Public Property gCellP() As String
        Get
            Return glbXSLCellP
        End Get
        Set(ByVal Value As String)
            glbXSLCellP = Value
        End Set
    End Property

    Public Property gCellS() As String
        Get
            Return glbXSLCellS
        End Get
        Set(ByVal Value As String)
            glbXSLCellS = Value
        End Set
    End Property

    Public Property gReplaceMnemonicCodes() As Boolean
        Get
            Return glbbRplc
        End Get
        Set(ByVal Value As Boolean)
            glbbRplc = Value
        End Set
    End Property

End Module
End Namespace
