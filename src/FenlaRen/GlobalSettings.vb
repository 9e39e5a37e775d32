Namespace FenlaRen
''' <summary>
''' The program's settings, one store for each value. Form1_Load reads them from the user's
''' settings (GetSetting "RenmeVex") and writes a missing one back with its default; the fonts,
''' find lists, first tab and XSL styles are written back from the initial values below. The other
''' names of the same settings (Glob, ICWSettings, clsDisplay, the g* names) point here.
''' </summary>
Public Module GlobalSettings
    Public glb1stXMLFile As String = ""
    ''' <summary>The program folder with a trailing "\"; its Temp\ subfolder holds new and temporary files.</summary>
    Public glbPath As String = Application.StartupPath & "\"
    ''' <summary>True when the licence check reports an unlicensed copy; the title then names the version.</summary>
    Public glbPrjctNm As Boolean
    Public glbDemo As Boolean
    ''' <summary>True while the document has changes that are not saved.</summary>
    Public glbFileChanged As Boolean
    Public glbSFil As String = "Do you want to save the changes to "
    Public glbQstn As String = "RenmeVex"
    Public glbFiltInd As Integer = 1

    Public glbFntNm As String = "Courier New"
    Public glbFntStl As String = "Regular"
    Public glbFntSz As String = "10"
    Public glbTreeFont As String = "Microsoft Sans Serif"
    Public glbTreeFontStyle As String = "Regular"
    Public glbTreeFontSize As String = "9"
    Public glbQckFnd As String = ""
    Public glbFndRplc As String = ""
    Public glbFirstTab As Integer = 0

    Public glbNmspcStr As String = "xs"
    Public glbLcSh As Boolean = True
    Public glbLcSc As Boolean = True
    Public glbXMLEncd As String = "UTF-8"
    Public glbXMLstndl As String = "yes"
    Public glbXMLVer As String = "1.0"
    Public glbXMLFrstTbl As String = "New"
    Public glbXMLFrstFld As String = "name"
    Public glbXMLFldMp As String = "Element"
    Public glbXMLFldV As String = "New XML"
    Public glbXSDAtch As Boolean
    Public glbXSDIn As Boolean
    Public glbFrmtVld As Boolean = True
    Public glbFrmtVMsg As Boolean = True
    Public glbDTDelim As String = "/"
    Public glbDTFrmt As Integer = 3
    Public glbMpngMthdChnd As Boolean

    Public glbXslGfont As String = "Microsoft Sans Serif"
    Public glbXslGfontStyle As String = "Regular"
    Public glbXslGfontSize As String = "9"
    Public glbDGBackColor As String = "-1"
    Public glbDGAltBackColor As String = "-2894893"
    Public glbDGTtlForeColor As String = "-8689426"
    Public glbDGForeColor As String = "-12042869"
    Public glbDGTtlBackColor As String = "-1644806"
    Public glbDGAlternColors As Boolean = True

    Public glbXSLTtFnt As String = "Arial"
    Public glbXSLTtFClr As String = "White"
    Public glbXSLTtBClr As String = "SteelBlue"
    Public glbXSLTtStyl As String = "Bold"
    Public glbXSLTtSize As String = "10"
    Public glbXSLOddFnt As String = "Arial"
    Public glbXSLOddFClr As String = "Black"
    Public glbXSLOddBClr As String = "White"
    Public glbXSLOddStyl As String = "Regular"
    Public glbXSLOddSize As String = "9"
    Public glbXSLEvnFnt As String = "Arial"
    Public glbXSLEvnFClr As String = "Black"
    Public glbXSLEvnBClr As String = "Lavender"
    Public glbXSLEvnStyl As String = "Regular"
    Public glbXSLEvnSize As String = "9"
    Public glbXSLBgClr As String = "White"
    Public glbXSLBdClr As String = "Gray"
    Public glbXSLBdClrLgt As String = "Silver"
    Public glbXSLBdClrDrk As String = "DimGray"
    Public glbXSLBdWdth As String = "1"
    Public glbXSLCellP As String = "2"
    Public glbXSLCellS As String = "0"
    Public glbbRplc As Boolean

    ''' <summary>The demo flag under the name the filter dialog reads.</summary>
    Public ReadOnly Property RestrictedMode() As Boolean
        Get
            Return glbDemo
        End Get
    End Property

    ''' <summary>The grid font that the preferences dialog edits.</summary>
    Public Property GridFontName() As String
        Get
            Return glbXslGfont
        End Get
        Set(ByVal Value As String)
            glbXslGfont = Value
        End Set
    End Property

    Public Property GridFontStyle() As String
        Get
            Return glbXslGfontStyle
        End Get
        Set(ByVal Value As String)
            glbXslGfontStyle = Value
        End Set
    End Property

    Public Property GridFontSize() As String
        Get
            Return glbXslGfontSize
        End Get
        Set(ByVal Value As String)
            glbXslGfontSize = Value
        End Set
    End Property

    Public Property FormatErrMsg() As Boolean
        Get
            Return glbFrmtVMsg
        End Get
        Set(ByVal Value As Boolean)
            glbFrmtVMsg = Value
        End Set
    End Property
End Module

''' <summary>The grid colours under the names the grid printing reads.</summary>
Public NotInheritable Class ICWSettings
    Public Shared ReadOnly Property gc_grid_back_color() As String
        Get
            Return glbDGBackColor
        End Get
    End Property
    Public Shared ReadOnly Property gc_grid_fore_color() As String
        Get
            Return glbDGForeColor
        End Get
    End Property
    Public Shared ReadOnly Property gc_header_back_color() As String
        Get
            Return glbDGTtlBackColor
        End Get
    End Property
    Public Shared ReadOnly Property gc_header_fore_color() As String
        Get
            Return glbDGTtlForeColor
        End Get
    End Property
    Public Shared ReadOnly Property gc_use_alt_row_color() As Boolean
        Get
            Return glbDGAlternColors
        End Get
    End Property
    Public Shared ReadOnly Property gc_alt_row_color() As String
        Get
            Return glbDGAltBackColor
        End Get
    End Property
End Class

''' <summary>The XSL style set under the names the XSL setup dialog reads and writes.</summary>
Public NotInheritable Class clsDisplay
    Public Shared Property TitleFont() As String
        Get
            Return glbXSLTtFnt
        End Get
        Set(ByVal Value As String)
            glbXSLTtFnt = Value
        End Set
    End Property
    Public Shared Property TitleFClr() As String
        Get
            Return glbXSLTtFClr
        End Get
        Set(ByVal Value As String)
            glbXSLTtFClr = Value
        End Set
    End Property
    Public Shared Property TitleBClr() As String
        Get
            Return glbXSLTtBClr
        End Get
        Set(ByVal Value As String)
            glbXSLTtBClr = Value
        End Set
    End Property
    Public Shared Property TitleStyle() As String
        Get
            Return glbXSLTtStyl
        End Get
        Set(ByVal Value As String)
            glbXSLTtStyl = Value
        End Set
    End Property
    Public Shared Property TitleSize() As String
        Get
            Return glbXSLTtSize
        End Get
        Set(ByVal Value As String)
            glbXSLTtSize = Value
        End Set
    End Property
    Public Shared Property OddRowFont() As String
        Get
            Return glbXSLOddFnt
        End Get
        Set(ByVal Value As String)
            glbXSLOddFnt = Value
        End Set
    End Property
    Public Shared Property OddRowFClr() As String
        Get
            Return glbXSLOddFClr
        End Get
        Set(ByVal Value As String)
            glbXSLOddFClr = Value
        End Set
    End Property
    Public Shared Property OddRowBClr() As String
        Get
            Return glbXSLOddBClr
        End Get
        Set(ByVal Value As String)
            glbXSLOddBClr = Value
        End Set
    End Property
    Public Shared Property OddRowStyle() As String
        Get
            Return glbXSLOddStyl
        End Get
        Set(ByVal Value As String)
            glbXSLOddStyl = Value
        End Set
    End Property
    Public Shared Property OddRowSize() As String
        Get
            Return glbXSLOddSize
        End Get
        Set(ByVal Value As String)
            glbXSLOddSize = Value
        End Set
    End Property
    Public Shared Property EvenRowFont() As String
        Get
            Return glbXSLEvnFnt
        End Get
        Set(ByVal Value As String)
            glbXSLEvnFnt = Value
        End Set
    End Property
    Public Shared Property EvenRowFClr() As String
        Get
            Return glbXSLEvnFClr
        End Get
        Set(ByVal Value As String)
            glbXSLEvnFClr = Value
        End Set
    End Property
    Public Shared Property EvenRowBClr() As String
        Get
            Return glbXSLEvnBClr
        End Get
        Set(ByVal Value As String)
            glbXSLEvnBClr = Value
        End Set
    End Property
    Public Shared Property EvenRowStyle() As String
        Get
            Return glbXSLEvnStyl
        End Get
        Set(ByVal Value As String)
            glbXSLEvnStyl = Value
        End Set
    End Property
    Public Shared Property EvenRowSize() As String
        Get
            Return glbXSLEvnSize
        End Get
        Set(ByVal Value As String)
            glbXSLEvnSize = Value
        End Set
    End Property
    Public Shared Property BgClr() As String
        Get
            Return glbXSLBgClr
        End Get
        Set(ByVal Value As String)
            glbXSLBgClr = Value
        End Set
    End Property
    Public Shared Property BorderClr() As String
        Get
            Return glbXSLBdClr
        End Get
        Set(ByVal Value As String)
            glbXSLBdClr = Value
        End Set
    End Property
    Public Shared Property BorderLgtClr() As String
        Get
            Return glbXSLBdClrLgt
        End Get
        Set(ByVal Value As String)
            glbXSLBdClrLgt = Value
        End Set
    End Property
    Public Shared Property BorderDrkClr() As String
        Get
            Return glbXSLBdClrDrk
        End Get
        Set(ByVal Value As String)
            glbXSLBdClrDrk = Value
        End Set
    End Property
    Public Shared Property BorderSize() As String
        Get
            Return glbXSLBdWdth
        End Get
        Set(ByVal Value As String)
            glbXSLBdWdth = Value
        End Set
    End Property
    Public Shared Property CellPadding() As String
        Get
            Return glbXSLCellP
        End Get
        Set(ByVal Value As String)
            glbXSLCellP = Value
        End Set
    End Property
    Public Shared Property CellSpacing() As String
        Get
            Return glbXSLCellS
        End Get
        Set(ByVal Value As String)
            glbXSLCellS = Value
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
End Class
End Namespace
