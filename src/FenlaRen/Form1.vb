' Runs the main editor window for XML and XSD documents. Main configures a LicenseCheck object,
' which may end the program early, joins the command-line arguments into one start path and shows
' Form1 modally. On load the form offers to register shell associations and reads every option
' from the per-user settings store, writing a default for any missing key. It then hosts an
' XMLView control in Panel1 and either opens the start file or writes a template into the Temp
' folder. Every action that replaces the document calls CheckFileModified first, while
' strCurrentFile, blnNewFrm and the global glbFileChanged track the shown file, and Recents
' mirrors the RcntFiles settings.
Option Explicit On

Namespace FenlaRen
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hosts the document: its buttons, menus, data grids and rich text box are wired to this form
    ''' in Form1_Load, and every open, save and print goes through it.
    ''' </summary>
    Private WithEvents Editor As New XMLView

    ''' <summary>
    ''' Character offset in Editor.rchTextBox where the next printed page starts; reset by
    ''' BeginPrint and advanced by PrintPage.
    ''' </summary>
    Private printOffset As Integer

    ''' <summary>
    ''' Window state and bounds read from settings in Form1_Load and applied once at its end;
    ''' Form1_Closing writes the live values back under the same keys.
    ''' </summary>
    Private frmWind As Integer
    Private frmTop As Integer
    Private frmLeft As Integer
    Private frmHeight As Integer
    Private frmWidth As Integer

    ''' <summary>
    ''' True only for a document made by createNewFile that has not yet been saved under a chosen
    ''' name; SaveFile uses it to send Save through Save As instead of overwriting the Temp file.
    ''' </summary>
    Private blnNewFrm As Boolean
    ''' <summary>
    ''' Slots 1 to 4 hold the recent paths, matching menu items 0 to 3 of MenuItem12 and settings
    ''' keys "1" to "4"; slot 0 is never used.
    ''' </summary>
    Private Recents(4) As String
    ''' <summary>
    ''' Full path of the shown document, which for a new document is the template in the Temp
    ''' folder; AddRecentsMenu reads it before it is replaced.
    ''' </summary>
    Private strCurrentFile As String

    ''' <summary>
    ''' Entry point on a single-threaded apartment thread, which the Windows Forms common dialogs
    ''' need. The program ends without a window when the check sets Tryst; otherwise its results
    ''' decide the title suffix and, through glbDemo, whether XSD attachment can be on.
    ''' </summary>
    <STAThread()> Public Shared Sub Main(ByVal args() As String)
        Dim aplMain As New LicenseCheck()
        Dim frm As Form1
        Dim indx As Integer
        With aplMain
            .Prdst = ""
            ' Each value multiplied and then divided by Month(Now) or Year(Now) comes out as its
            ' leading constant, e.g. 2.6 * 5 / 5 = 2.6; the Chr calls below are built the same
            ' way.
            .Entrst = 2.6 * Month(Now) / Month(Now)
            .Sysnst = GlobFunctions.MajorVersion
            .Xmlst = Chr(121 * Year(Now) / Year(Now)) & Chr(97 * Year(Now) / Year(Now)) & Chr(104 * Year(Now) / Year(Now)) & Chr(111 * Year(Now) / Year(Now)) & Chr(111 * Year(Now) / Year(Now)) & Chr(91 * Year(Now) / Year(Now)) & Chr(49 * Year(Now) / Year(Now)) & Chr(49 * Year(Now) / Year(Now)) & Chr(93 * Year(Now) / Year(Now))
            .EntrsLvst = 30 * Year(Now) / Year(Now)
            .EntrstTime = GlobFunctions.VBMinorVersion
            .Ftypst = Chr(104 * Month(Now) / Month(Now))
            .Dtrmst = 1000 * Month(Now) / Month(Now)
            .Subst = 1024
            .Subcryst = ""
            .Entrsst = Chr(87 * Month(Now) / Month(Now)) & Chr(105 * Year(Now) / Year(Now)) & Chr(110 * Month(Now) / Month(Now)) & Chr(78 * Year(Now) / Year(Now)) & Chr(84 * Year(Now) / Year(Now)) & _
                        Chr(83 * Year(Now) / Year(Now)) & Chr(101 * Year(Now) / Year(Now)) & Chr(116 * Year(Now) / Year(Now)) & Chr(117 * Year(Now) / Year(Now)) & Chr(112 * Month(Now) / Month(Now))

            ' The same argument array is joined into glb1stXMLFile further down, so the check sees
            ' the raw, unjoined arguments.
            .ProcessArguments(args)

            If .Tryst Then
                Exit Sub
            End If

            ' glbPrjctNm is later used as a Boolean: when True the title gains " - Demo version"
            ' or " - Evaluation version" depending on glbDemo.
            glbPrjctNm = .Emmy
            glbDemo = .Experst
        End With

        ' A path with spaces may arrive split into several arguments; joining them with single
        ' spaces rebuilds it, e.g. "C:\My" and "Docs\a.xml" give "C:\My Docs\a.xml".
        If args.Length > 0 Then
            For indx = 0 To args.Length - 1
                glb1stXMLFile &= args(indx) & " "
            Next
            ' Drops the one trailing space the loop leaves after the last argument.
            glb1stXMLFile = Mid(glb1stXMLFile, 1, Len(glb1stXMLFile) - 1)
        End If

        frm = New Form1()
        ' Dir returns only the file-name part of an existing file, so the title shows e.g. "a.xml
        ' - " ahead of the program name rather than the whole path.
        frm.Text = IIf(glb1stXMLFile.Length > 0, Dir(glb1stXMLFile) & " - ", "") & "RenmeVex" & IIf(glbPrjctNm, " - " & IIf(glbDemo, "Demo", "Evaluation") & " version", "")

        ' ShowDialog runs the message loop until the form closes, so Main returns, and the program
        ' ends, only after Form1_Closing has let the close go on.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Strvl As String

        ' Runs before the settings and the editor are set up, so any association prompt appears
        ' before the window is shown; every registry error is swallowed inside it.
        RegisterFileAssociations()

        Try
            ' MkDir raises when the folder already exists; that error is ignored, leaving a Temp
            ' folder that createNewFile can write its templates into.
            MkDir(glbPath & "Temp\")
        Catch ex As Exception
        End Try

        '''<summary>
        ''' Fonts
        '''</summary>
        'Return options from file - dialog fonts
        Strvl = GetSetting("RenmeVex", "ScriptFont", "EditFont", "")
        ' GetSetting gives the default "" when the key is missing. The global's current value is
        ' then stored so the key exists from the next start on; the same read, default and write
        ' pattern repeats for every option below.
        If Strvl = "" Then
            Strvl = glbFntNm
            SaveSetting("RenmeVex", "ScriptFont", "EditFont", Strvl)
        End If
        glbFntNm = Strvl

        Strvl = GetSetting("RenmeVex", "ScriptFont", "EditStyle", "")
        If Strvl = "" Then
            Strvl = glbFntStl
            SaveSetting("RenmeVex", "ScriptFont", "EditStyle", Strvl)
        End If
        glbFntStl = Strvl

        Strvl = GetSetting("RenmeVex", "ScriptFont", "EditSize", "")
        If Strvl = "" Then
            Strvl = glbFntSz
            SaveSetting("RenmeVex", "ScriptFont", "EditSize", Strvl)
        End If
        glbFntSz = Strvl

        '''<summary>
        ''' Fonts
        ''' File tree separate font setup
        '''</summary>
        Strvl = GetSetting("RenmeVex", "TreeFont", "TreeFont", "")
        If Strvl = "" Then
            Strvl = glbTreeFont
            SaveSetting("RenmeVex", "TreeFont", "TreeFont", Strvl)
        End If
        glbTreeFont = Strvl

        Strvl = GetSetting("RenmeVex", "TreeFont", "TreeFontStyle", "")
        If Strvl = "" Then
            Strvl = glbTreeFontStyle
            SaveSetting("RenmeVex", "TreeFont", "TreeFontStyle", Strvl)
        End If
        glbTreeFontStyle = Strvl

        Strvl = GetSetting("RenmeVex", "TreeFont", "TreeFontSize", "")
        If Strvl = "" Then
            Strvl = glbTreeFontSize
            SaveSetting("RenmeVex", "TreeFont", "TreeFontSize", Strvl)
        End If
        glbTreeFontSize = Strvl

        Strvl = GetSetting("RenmeVex", "Find", "FindList", "")
        If Strvl = "" Then
            Strvl = glbQckFnd
            SaveSetting("RenmeVex", "Find", "FindList", Strvl)
        End If
        glbQckFnd = Strvl

        Strvl = GetSetting("RenmeVex", "Find", "FindReplaceList", "")
        If Strvl = "" Then
            Strvl = glbFndRplc
            SaveSetting("RenmeVex", "Find", "FindReplaceList", Strvl)
        End If
        glbFndRplc = Strvl

        '''<summary>
        ''' Positions, sizes and states
        '''</summary>
        Strvl = GetSetting("RenmeVex", "Tabs", "FirstTab", "")
        If Strvl = "" Then
            Strvl = CStr(glbFirstTab)
            SaveSetting("RenmeVex", "Tabs", "FirstTab", Strvl)
        End If
        ' Only the last character is kept when more than one is stored, e.g. "12" becomes "2",
        ' before CInt turns it into the tab number.
        If Len(Strvl) > 1 Then Strvl = Mid(Strvl, Len(Strvl))
        glbFirstTab = CInt(Strvl)

        ' Defaults for a first start: a 624 by 356 window at 80, 80.
        Strvl = GetSetting("RenmeVex", "Positions", "frmHeight", "")
        If Strvl = "" Then
            Strvl = "356"
            SaveSetting("RenmeVex", "Positions", "frmHeight", Strvl)
        End If
        frmHeight = CInt(Strvl)

        Strvl = GetSetting("RenmeVex", "Positions", "frmWidth", "")
        If Strvl = "" Then
            Strvl = "624"
            SaveSetting("RenmeVex", "Positions", "frmWidth", Strvl)
        End If
        frmWidth = CInt(Strvl)

        ' 0 converts to FormWindowState.Normal at the end of this Sub.
        Strvl = GetSetting("RenmeVex", "Positions", "WindState", "")
        If Strvl = "" Then
            Strvl = "0"
            SaveSetting("RenmeVex", "Positions", "WindState", Strvl)
        End If
        frmWind = CInt(Strvl)

        Strvl = GetSetting("RenmeVex", "Positions", "WindTop", "")
        If Strvl = "" Then
            Strvl = "80"
            SaveSetting("RenmeVex", "Positions", "WindTop", Strvl)
        End If
        frmTop = CInt(Strvl)

        Strvl = GetSetting("RenmeVex", "Positions", "Windleft", "")
        If Strvl = "" Then
            Strvl = "80"
            SaveSetting("RenmeVex", "Positions", "Windleft", Strvl)
        End If
        frmLeft = CInt(Strvl)

        ' Filter index 1 is the XML entry of the open dialog's filter, 2 the XSD one and 3 all
        ' files; createNewFile also reads it, and only 2 makes a schema.
        Strvl = GetSetting("RenmeVex", "Positions", "OpenFiltIn", "")
        If Strvl = "" Then
            Strvl = "1"
            SaveSetting("RenmeVex", "Positions", "OpenFiltIn", Strvl)
        End If
        glbFiltInd = CInt(Strvl)

        '''<summary>'Return options from file
        ''' RenmeVex options
        '''</summary>
        Strvl = GetSetting("RenmeVex", "Schema", "NamespaceName", "")
        If Strvl = "" Then
            Strvl = "xs"
            SaveSetting("RenmeVex", "Schema", "NamespaceName", Strvl)
        End If
        glbNmspcStr = Strvl

        Strvl = GetSetting("RenmeVex", "Schema", "LocateSchema", "")
        If Strvl = "" Then
            Strvl = "1"
            SaveSetting("RenmeVex", "Schema", "LocateSchema", Strvl)
        End If
        ' The comparison's result is stored, so "1" gives True and any other number False; a
        ' non-numeric value makes CInt raise.
        glbLcSh = CInt(Strvl) = 1

        Strvl = GetSetting("RenmeVex", "Schema", "LocateScript", "")
        If Strvl = "" Then
            Strvl = "1"
            SaveSetting("RenmeVex", "Schema", "LocateScript", Strvl)
        End If
        glbLcSc = CInt(Strvl) = 1

        Strvl = GetSetting("RenmeVex", "XMLDeclaration", "XMLEncoding", "")
        If Strvl = "" Then
            Strvl = "UTF-8"
            SaveSetting("RenmeVex", "XMLDeclaration", "XMLEncoding", Strvl)
        End If
        glbXMLEncd = Strvl

        Strvl = GetSetting("RenmeVex", "XMLDeclaration", "XMLStandalone", "")
        If Strvl = "" Then
            Strvl = "yes"
            SaveSetting("RenmeVex", "XMLDeclaration", "XMLStandalone", Strvl)
        End If
        glbXMLstndl = Strvl

        Strvl = GetSetting("RenmeVex", "XMLDeclaration", "XMLVersion", "")
        If Strvl = "" Then
            Strvl = "1.0"
            SaveSetting("RenmeVex", "XMLDeclaration", "XMLVersion", Strvl)
        End If
        glbXMLVer = Strvl

        Strvl = GetSetting("RenmeVex", "XMLDeclaration", "XMLFirstTable", "")
        If Strvl = "" Then
            Strvl = "New"
            SaveSetting("RenmeVex", "XMLDeclaration", "XMLFirstTable", Strvl)
        End If
        glbXMLFrstTbl = Strvl

        Strvl = GetSetting("RenmeVex", "XMLDeclaration", "XMLFirstField", "")
        If Strvl = "" Then
            Strvl = "name"
            SaveSetting("RenmeVex", "XMLDeclaration", "XMLFirstField", Strvl)
        End If
        glbXMLFrstFld = Strvl

        Strvl = GetSetting("RenmeVex", "XMLDeclaration", "XMLFieldMapp", "")
        If Strvl = "" Then
            Strvl = "Element"
            SaveSetting("RenmeVex", "XMLDeclaration", "XMLFieldMapp", Strvl)
        End If
        glbXMLFldMp = Strvl

        Strvl = GetSetting("RenmeVex", "XMLDeclaration", "XMLFieldValue", "")
        If Strvl = "" Then
            Strvl = "New XML"
            SaveSetting("RenmeVex", "XMLDeclaration", "XMLFieldValue", Strvl)
        End If
        glbXMLFldV = Strvl

        Strvl = GetSetting("RenmeVex", "Schema", "XSDvalid", "")
        If Strvl = "" Then
            Strvl = "0"
            SaveSetting("RenmeVex", "Schema", "XSDvalid", Strvl)
        End If
        ' In demo mode XSD attachment stays off whatever is stored; the stored value is left
        ' untouched.
        glbXSDAtch = IIf(glbDemo, False, CInt(Strvl) = 1)

        Strvl = GetSetting("RenmeVex", "Schema", "XSDinside", "")
        If Strvl = "" Then
            Strvl = "0"
            SaveSetting("RenmeVex", "Schema", "XSDinside", Strvl)
        End If
        glbXSDIn = CInt(Strvl) = 1

        Strvl = GetSetting("RenmeVex", "Options", "FormatValidation", "")
        If Strvl = "" Then
            Strvl = "1"
            SaveSetting("RenmeVex", "Options", "FormatValidation", Strvl)
        End If
        ' A string comparison, unlike the CInt ones above, so "01" gives False here.
        glbFrmtVld = Strvl = "1"

        Strvl = GetSetting("RenmeVex", "Options", "FormatErrMsg", "")
        If Strvl = "" Then
            Strvl = "1"
            SaveSetting("RenmeVex", "Options", "FormatErrMsg", Strvl)
        End If
        glbFrmtVMsg = Strvl = "1"

        Strvl = GetSetting("RenmeVex", "Options", "DTDelimiter", "")
        If Strvl = "" Then
            Strvl = "/"
            SaveSetting("RenmeVex", "Options", "DTDelimiter", Strvl)
        End If
        glbDTDelim = Strvl

        Strvl = GetSetting("RenmeVex", "Options", "DateTimeFormat", "")
        If Strvl = "" Then
            Strvl = "3"
            SaveSetting("RenmeVex", "Options", "DateTimeFormat", Strvl)
        End If
        glbDTFrmt = CInt(Strvl)

        Strvl = GetSetting("RenmeVex", "Options", "MappingMethod", "")
        If Strvl = "" Then
            Strvl = "ReFC0A_FV"
            SaveSetting("RenmeVex", "Options", "MappingMethod", Strvl)
            glbMpngMthdChnd = True
        Else
            ' The flag is False only when the fifth character equals Chr(64 + day of month), e.g.
            ' "C" on the 3rd; a key written just now always sets it True.
            glbMpngMthdChnd = Not (Mid(Strvl, 5, 1) = Chr(64 + Now.Day))
        End If

        '''<summary>
        '''XSLT SETUP
        '''</summary>
        Strvl = GetSetting("RenmeVex", "XSLSetup", "GridFont", "")
        If Strvl = "" Then
            Strvl = glbXslGfont
            SaveSetting("RenmeVex", "XSLSetup", "GridFont", Strvl)
        End If
        glbXslGfont = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "GridFontStyle", "")
        If Strvl = "" Then
            Strvl = glbXslGfontStyle
            SaveSetting("RenmeVex", "XSLSetup", "GridFontStyle", Strvl)
        End If
        glbXslGfontStyle = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "GridFontSize", "")
        If Strvl = "" Then
            Strvl = glbXslGfontSize
            SaveSetting("RenmeVex", "XSLSetup", "GridFontSize", Strvl)
        End If
        glbXslGfontSize = Strvl

        ' Colours are kept as strings; MenuItem26_Click turns them into Color values for the data
        ' grids through StringToColor.
        Strvl = GetSetting("RenmeVex", "Options", "DataGridBackColor", "")
        If Strvl = "" Then
            Strvl = "-1"
            SaveSetting("RenmeVex", "Options", "DataGridBackColor", Strvl)
        End If
        glbDGBackColor = Strvl
        Strvl = GetSetting("RenmeVex", "Options", "DataGridAltBackColor", "")
        If Strvl = "" Then
            Strvl = "-2894893"
            SaveSetting("RenmeVex", "Options", "DataGridAltBackColor", Strvl)
        End If
        glbDGAltBackColor = Strvl
        Strvl = GetSetting("RenmeVex", "Options", "DataGridTtlForeColor", "")
        If Strvl = "" Then
            Strvl = "-8689426"
            SaveSetting("RenmeVex", "Options", "DataGridTtlForeColor", Strvl)
        End If
        glbDGTtlForeColor = Strvl
        Strvl = GetSetting("RenmeVex", "Options", "DataGridForeColor", "")
        If Strvl = "" Then
            Strvl = "-12042869"
            SaveSetting("RenmeVex", "Options", "DataGridForeColor", Strvl)
        End If
        glbDGForeColor = Strvl
        Strvl = GetSetting("RenmeVex", "Options", "DataGridTtlBackColor", "")
        If Strvl = "" Then
            Strvl = "-1644806"
            SaveSetting("RenmeVex", "Options", "DataGridTtlBackColor", Strvl)
        End If
        glbDGTtlBackColor = Strvl
        Strvl = GetSetting("RenmeVex", "Options", "AlternateColors", "")
        If Strvl = "" Then
            Strvl = "1"
            SaveSetting("RenmeVex", "Options", "AlternateColors", Strvl)
        End If
        glbDGAlternColors = (Strvl = "1")

        Strvl = GetSetting("RenmeVex", "XSLSetup", "TitleFont", "")
        If Strvl = "" Then
            Strvl = glbXSLTtFnt
            SaveSetting("RenmeVex", "XSLSetup", "TitleFont", Strvl)
        End If
        glbXSLTtFnt = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "TitleFClr", "")
        If Strvl = "" Then
            Strvl = glbXSLTtFClr
            SaveSetting("RenmeVex", "XSLSetup", "TitleFClr", Strvl)
        End If
        glbXSLTtFClr = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "TitleBClr", "")
        If Strvl = "" Then
            Strvl = glbXSLTtBClr
            SaveSetting("RenmeVex", "XSLSetup", "TitleBClr", Strvl)
        End If
        glbXSLTtBClr = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "TitleStyle", "")
        If Strvl = "" Then
            Strvl = glbXSLTtStyl
            SaveSetting("RenmeVex", "XSLSetup", "TitleStyle", Strvl)
        End If
        glbXSLTtStyl = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "TitleSize", "")
        If Strvl = "" Then
            Strvl = glbXSLTtSize
            SaveSetting("RenmeVex", "XSLSetup", "TitleSize", Strvl)
        End If
        glbXSLTtSize = Strvl

        Strvl = GetSetting("RenmeVex", "XSLSetup", "OddFont", "")
        If Strvl = "" Then
            Strvl = glbXSLOddFnt
            SaveSetting("RenmeVex", "XSLSetup", "OddFont", Strvl)
        End If
        glbXSLOddFnt = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "OddFClr", "")
        If Strvl = "" Then
            Strvl = glbXSLOddFClr
            SaveSetting("RenmeVex", "XSLSetup", "OddFClr", Strvl)
        End If
        glbXSLOddFClr = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "OddBClr", "")
        If Strvl = "" Then
            Strvl = glbXSLOddBClr
            SaveSetting("RenmeVex", "XSLSetup", "OddBClr", Strvl)
        End If
        glbXSLOddBClr = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "OddStyle", "")
        If Strvl = "" Then
            Strvl = glbXSLOddStyl
            SaveSetting("RenmeVex", "XSLSetup", "OddStyle", Strvl)
        End If
        glbXSLOddStyl = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "OddSize", "")
        If Strvl = "" Then
            Strvl = glbXSLOddSize
            SaveSetting("RenmeVex", "XSLSetup", "OddSize", Strvl)
        End If
        glbXSLOddSize = Strvl

        Strvl = GetSetting("RenmeVex", "XSLSetup", "EvenFont", "")
        If Strvl = "" Then
            Strvl = glbXSLEvnFnt
            SaveSetting("RenmeVex", "XSLSetup", "EvenFont", Strvl)
        End If
        glbXSLEvnFnt = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "EvenFClr", "")
        If Strvl = "" Then
            Strvl = glbXSLEvnFClr
            SaveSetting("RenmeVex", "XSLSetup", "EvenFClr", Strvl)
        End If
        glbXSLEvnFClr = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "EvenBClr", "")
        If Strvl = "" Then
            Strvl = glbXSLEvnBClr
            SaveSetting("RenmeVex", "XSLSetup", "EvenBClr", Strvl)
        End If
        glbXSLEvnBClr = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "EvenStyle", "")
        If Strvl = "" Then
            Strvl = glbXSLEvnStyl
            SaveSetting("RenmeVex", "XSLSetup", "EvenStyle", Strvl)
        End If
        glbXSLEvnStyl = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "EvenSize", "")
        If Strvl = "" Then
            Strvl = glbXSLEvnSize
            SaveSetting("RenmeVex", "XSLSetup", "EvenSize", Strvl)
        End If
        glbXSLEvnSize = Strvl

        Strvl = GetSetting("RenmeVex", "XSLSetup", "BgClr", "")
        If Strvl = "" Then
            Strvl = glbXSLBgClr
            SaveSetting("RenmeVex", "XSLSetup", "BgClr", Strvl)
        End If
        glbXSLBgClr = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "BorderClr", "")
        If Strvl = "" Then
            Strvl = glbXSLBdClr
            SaveSetting("RenmeVex", "XSLSetup", "BorderClr", Strvl)
        End If
        glbXSLBdClr = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "BorderClrLgt", "")
        If Strvl = "" Then
            Strvl = glbXSLBdClrLgt
            SaveSetting("RenmeVex", "XSLSetup", "BorderClrLgt", Strvl)
        End If
        glbXSLBdClrLgt = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "BorderClrDrk", "")
        If Strvl = "" Then
            Strvl = glbXSLBdClrDrk
            SaveSetting("RenmeVex", "XSLSetup", "BorderClrDrk", Strvl)
        End If
        glbXSLBdClrDrk = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "BorderW", "")
        If Strvl = "" Then
            Strvl = glbXSLBdWdth
            SaveSetting("RenmeVex", "XSLSetup", "BorderW", Strvl)
        End If
        glbXSLBdWdth = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "CellP", "")
        If Strvl = "" Then
            Strvl = glbXSLCellP
            SaveSetting("RenmeVex", "XSLSetup", "CellP", Strvl)
        End If
        glbXSLCellP = Strvl
        Strvl = GetSetting("RenmeVex", "XSLSetup", "CellS", "")
        If Strvl = "" Then
            Strvl = glbXSLCellS
            SaveSetting("RenmeVex", "XSLSetup", "CellS", Strvl)
        End If
        glbXSLCellS = Strvl

        Strvl = GetSetting("RenmeVex", "XSLSetup", "bReplaceChrMnemCode", "")
        If Strvl = "" Then
            Strvl = "0"
            SaveSetting("RenmeVex", "XSLSetup", "bReplaceChrMnemCode", Strvl)
        End If
        ' Off unless "1" was stored.
        glbbRplc = (Strvl = "1")

        ' Fills the Recent menu from the stored list before any document is loaded.
        CreateRecentsMenu()

        Panel1.Visible = True

        ' Docked to fill, the editor follows Panel1's size from here on.
        Panel1.Controls.Add(Editor)
        Editor.Size = Panel1.Size
        Editor.Dock = DockStyle.Fill

        ' AddRange appends each item at the end and setting Index to 1 then moves it to second
        ' place, pushing the earlier insert down: the final order is the first original item, then
        ' the XSLT help, the HTML colour help and the editor's Edit menu.
        MainMenu1.MenuItems.AddRange(New MenuItem() {Editor.XMLTrVw.MenuItemEdit})
        MainMenu1.MenuItems(MainMenu1.MenuItems.Count - 1).Index = 1
        MainMenu1.MenuItems.AddRange(New MenuItem() {Editor.MenuItemHlpHTMLColr})
        MainMenu1.MenuItems(MainMenu1.MenuItems.Count - 1).Index = 1
        MainMenu1.MenuItems.AddRange(New MenuItem() {Editor.MenuItemHlpXSLT})
        MainMenu1.MenuItems(MainMenu1.MenuItems.Count - 1).Index = 1

        ' The editor's own New, Open, Save and Print buttons do what the File menu does.
        AddHandler Editor.btnNewXML.Click, AddressOf MenuItem20_Click
        AddHandler Editor.btnNewXSD.Click, AddressOf MenuItem21_Click
        AddHandler Editor.btnOpen.Click, AddressOf MenuItem2_Click
        AddHandler Editor.btnSave.Click, AddressOf MenuItem3_Click
        AddHandler Editor.btnPrint.Click, AddressOf MenuItem10_Click

        ' The integer converts to FormWindowState: 0 Normal, 1 Minimized, 2 Maximized.
        Me.WindowState = frmWind
        Me.Top = frmTop
        Me.Left = frmLeft
        Me.Height = frmHeight
        Me.Width = frmWidth

        ' A start path from the command line is opened directly; otherwise a template of the type
        ' last chosen in the open dialog is created.
        If glb1stXMLFile.Length > 0 Then
            blnNewFrm = False
            Editor.XMLfileName = Dir(glb1stXMLFile)
            Editor.PopulateTabs(glb1stXMLFile, 0, "")
            strCurrentFile = glb1stXMLFile
            glbFileChanged = False
        Else
            createNewFile(glbFiltInd)
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        OpenFile()
    End Sub

    ''' <summary>
    ''' Opens a document chosen in the editor's open dialog after the unsaved-changes check. The
    ''' filter index chosen is remembered in settings for the next start.
    ''' </summary>
    Public Sub OpenFile()
        Dim response As DialogResult

        ' False means the user chose Cancel in the save prompt, so nothing changes.
        If CheckFileModified() = False Then Exit Sub

        With Editor
            .openDialog.DefaultExt = "xml"
            .openDialog.CheckFileExists = True
            .openDialog.FilterIndex = glbFiltInd
            .openDialog.Filter = "XML Files (*.xml)|*.xml|XSD Files (*.xsd)|*.xsd|All Files (*.*)|*.*"

            response = .openDialog.ShowDialog()
            .openDialog.Dispose()

            If response = DialogResult.OK Then
                ' Called while strCurrentFile still holds the document being left, so it is that
                ' file, not the new one, that goes to the top of the recent list.
                AddRecentsMenu()
                strCurrentFile = .openDialog.FileName
                blnNewFrm = False
                Me.Text = IIf(strCurrentFile.Length > 0, Dir(strCurrentFile) & " - ", "") & "RenmeVex" & IIf(glbPrjctNm, " - " & IIf(glbDemo, "Demo", "Evaluation") & " version", "")
                .XMLfileName = Dir(strCurrentFile)
                .PopulateTabs(strCurrentFile, 0, "")

                ' The setting is written only when the user picked a different filter.
                If .openDialog.FilterIndex <> glbFiltInd Then
                    glbFiltInd = .openDialog.FilterIndex
                    SaveSetting("RenmeVex", "Positions", "OpenFiltIn", CStr(glbFiltInd))
                End If
                glbFileChanged = False
            End If
        End With

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        SaveFile()
    End Sub

    ''' <summary>
    ''' Save As: the dialog opens on the current name, and the filter is chosen from the current
    ''' file's extension. Saving itself happens in dlgSave_FileOk.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        dlgSave.Title = "Save As"
        dlgSave.FileName = Editor.XMLfileName
        dlgSave.Filter = "XML Files (*.xml)|*.xml|XSD Files (*.xsd)|*.xsd|All Files (*.*)|*.*"
        ' ".XML" in any case, e.g. "a.Xml", gives 1; any other extension, such as ".xsd" or
        ' ".txt", gives 2. glbFiltInd also decides the type of the next new document.
        glbFiltInd = IIf(Microsoft.VisualBasic.Right(UCase(Trim(strCurrentFile)), 4) = ".XML", 1, 2)
        dlgSave.FilterIndex = glbFiltInd
        ' Cancel closes the dialog without raising FileOk, so the document, its name and blnNewFrm
        ' stay as they were.
        dlgSave.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs only when the user confirms a name; from then on Save writes to that file instead of
    ''' reopening Save As.
    ''' </summary>
    Private Sub dlgSave_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgSave.FileOk
        Editor.Save(dlgSave.FileName)
        blnNewFrm = False
        SetCurrentFile(dlgSave.FileName)
    End Sub

    ''' <summary>
    ''' Saves the document to its file. A new document, never saved, goes through Save As.
    ''' </summary>
    Private Sub SaveFile()
        If blnNewFrm Then
            MenuItem7.PerformClick()
        Else
            ' strCurrentFile holds the path last opened, chosen in Save As or loaded from the
            ' recent list.
            Editor.Save(strCurrentFile)
        End If
    End Sub

    ''' <summary>
    ''' Makes a new document from the template settings: 2 an XSD schema with the namespace
    ''' prefix glbNmspcStr, otherwise an XML document with its declaration and a first table and
    ''' field. It is written as New.xml or New.xsd in the Temp folder, which the recent list skips.
    ''' </summary>
    Private Sub createNewFile(ByVal FilterIndex As Integer)
        Dim doc As String
        Dim flNm As String
        Dim ns As String = glbNmspcStr & ":"
        ' The prompt comes before anything is written, so Cancel leaves the shown document and any
        ' earlier Temp template untouched.
        If CheckFileModified() = False Then Exit Sub

        ' The declaration is left open so each branch can close it; only the XML branch adds
        ' standalone.
        doc = "<?xml version=""" & glbXMLVer & """ encoding=""" & glbXMLEncd & """"
        If FilterIndex = 2 Then
            flNm = glbPath & "Temp\New.xsd"
            doc &= "?>" & vbCrLf & "<" & ns & "schema xmlns:" & glbNmspcStr & "=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf & _
                "  <" & ns & "element name=""" & glbXMLFrstTbl & """>" & vbCrLf & _
                "    <" & ns & "complexType>" & vbCrLf & "      <" & ns & "sequence>" & vbCrLf & _
                "        <" & ns & "element name=""" & glbXMLFrstFld & """ type=""" & ns & "string"" />" & vbCrLf & _
                "      </" & ns & "sequence>" & vbCrLf & "    </" & ns & "complexType>" & vbCrLf & _
                "  </" & ns & "element>" & vbCrLf & "</" & ns & "schema>" & vbCrLf
        Else
            flNm = glbPath & "Temp\New.xml"
            doc &= " standalone=""" & glbXMLstndl & """?>" & vbCrLf
            ' With the first-start defaults the Element form gives <New> holding <name>New
            ' XML</name>, while the Attribute form gives <New name="New XML" />.
            If glbXMLFldMp = "Attribute" Then
                doc &= "<" & glbXMLFrstTbl & " " & glbXMLFrstFld & "=""" & glbXMLFldV & """ />" & vbCrLf
            Else
                doc &= "<" & glbXMLFrstTbl & ">" & vbCrLf & "  <" & glbXMLFrstFld & ">" & glbXMLFldV & "</" & glbXMLFrstFld & ">" & vbCrLf & "</" & glbXMLFrstTbl & ">" & vbCrLf
            End If
        End If
        ' Overwrites any earlier template of the same type; GetEncoding raises for an encoding
        ' name it does not know.
        IO.File.WriteAllText(flNm, doc, System.Text.Encoding.GetEncoding(glbXMLEncd))

        ' The name is set before PopulateTabs loads the file, and blnNewFrm after, so a later Save
        ' goes through Save As.
        SetCurrentFile(flNm)
        Editor.PopulateTabs(flNm, 0, "")
        blnNewFrm = True
        ' Reset last so the fresh template counts as unchanged.
        glbFileChanged = False
    End Sub

    ''' <summary>
    ''' Names the document's file in strCurrentFile, in the editor and in the title.
    ''' </summary>
    Private Sub SetCurrentFile(ByVal FlNm As String)
        strCurrentFile = FlNm
        Editor.XMLfileName = Dir(FlNm)
        ' Dir returns only the name part, and only for an existing file; every caller passes a
        ' file that has just been written.
        Me.Text = Dir(FlNm) & " - RenmeVex" & IIf(glbPrjctNm, " - " & IIf(glbDemo, "Demo", "Evaluation") & " version", "")
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        ' 1 makes an XML template; MenuItem21 passes 2 for an XSD schema.
        createNewFile(1)
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        createNewFile(2)
    End Sub

    Private Sub MnItRcntFls1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnItRcntFls1.Click
        ' Menu items 1 to 4 read Recents slots 1 to 4.
        LoadRcntFile(1)
    End Sub

    Private Sub MnItRcntFls2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnItRcntFls2.Click
        LoadRcntFile(2)
    End Sub

    Private Sub MnItRcntFls3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnItRcntFls3.Click
        LoadRcntFile(3)
    End Sub

    Private Sub MnItRcntFls4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnItRcntFls4.Click
        LoadRcntFile(4)
    End Sub

    ''' <summary>
    ''' Loads a recent file by its slot. A path that no longer exists, or any error while loading,
    ''' is reported and removed from the list, and the shown document stays.
    ''' </summary>
    Private Sub LoadRcntFile(ByVal Indx As Integer)
        Dim Nm As String
        Dim FlNm As String
        If CheckFileModified() = False Then Exit Sub
        glbFileChanged = False
        Try
            ' Dir gives an empty string for a missing file, which selects the removal branch.
            Nm = Dir(Recents(Indx))
            If Nm <> "" Then
                FlNm = Recents(Indx)
                ' As in OpenFile, the file being left is pushed to the recent list before
                ' strCurrentFile changes.
                AddRecentsMenu()
                strCurrentFile = FlNm
                Me.Text = IIf(strCurrentFile.Length > 0, Dir(strCurrentFile) & " - ", "") & "RenmeVex" & IIf(glbPrjctNm, " - " & IIf(glbDemo, "Demo", "Evaluation") & " version", "")

                Editor.XMLfileName = Dir(strCurrentFile)
                Editor.PopulateTabs(strCurrentFile, 0, "")
                blnNewFrm = False
                ' Set from the extension in the same way as in Save As, so a recent ".xsd" makes
                ' the next new document a schema; it is not written to settings here.
                glbFiltInd = IIf(Microsoft.VisualBasic.Right(UCase(Trim(strCurrentFile)), 4) = ".XML", 1, 2)
            Else
                MessageBox.Show("The file '" & Recents(Indx) & "' cannot be opened and will be removed from Recent list.", "File not found", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                RemoveRecent(Indx)
            End If

        Catch ex As Exception
            MessageBox.Show("The file '" & Recents(Indx) & "' cannot be opened and will be removed from Recent list.", "File not found", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            RemoveRecent(Indx)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the document being left to the recent list, then makes a template of the type last
    ''' used.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Try
            AddRecentsMenu()
            createNewFile(glbFiltInd)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when the user cancels the save prompt; Yes saves first and No discards,
    ''' and both return True, as does an unchanged document.
    ''' </summary>
    Public Function CheckFileModified() As Boolean
        Dim Msg As Integer

        ' glbFileChanged being True means there are unsaved changes.
        If glbFileChanged = True Then
            Msg = CInt(MessageBox.Show(glbSFil & Dir(strCurrentFile) & "?", glbQstn, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning))
            If Msg = DialogResult.Yes Then
                ' MenuItem3 runs SaveFile, so a never-saved document opens Save As here.
                MenuItem3.PerformClick()
            ElseIf Msg = DialogResult.Cancel Then
                Return False
            End If
        End If

        Return True

    End Function

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Try
            ' Close raises Form1_Closing, which can still cancel the exit.
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Asks about unsaved changes, then keeps the window place and the fonts for the next start
    ''' under the keys that Form1_Load reads.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the prompt keeps the form open and skips every write below.
        If CheckFileModified() = False Then
            e.Cancel = True
            Exit Sub
        End If
        SaveSetting("RenmeVex", "Positions", "WindState", CStr(CInt(Me.WindowState)))
        ' Bounds are stored only in the normal state, so a maximized or minimized window keeps the
        ' last normal bounds for the next start.
        If Me.WindowState = FormWindowState.Normal Then
            SaveSetting("RenmeVex", "Positions", "WindTop", CStr(Me.Top))
            SaveSetting("RenmeVex", "Positions", "Windleft", CStr(Me.Left))
            SaveSetting("RenmeVex", "Positions", "frmHeight", CStr(Me.Height))
            SaveSetting("RenmeVex", "Positions", "frmWidth", CStr(Me.Width))
        End If
        SaveSetting("RenmeVex", "ScriptFont", "EditFont", glbFntNm)
        SaveSetting("RenmeVex", "ScriptFont", "EditStyle", glbFntStl)
        SaveSetting("RenmeVex", "ScriptFont", "EditSize", glbFntSz)
        SaveSetting("RenmeVex", "TreeFont", "TreeFont", glbTreeFont)
        SaveSetting("RenmeVex", "TreeFont", "TreeFontStyle", glbTreeFontStyle)
        SaveSetting("RenmeVex", "TreeFont", "TreeFontSize", glbTreeFontSize)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Dim abt As New frmAbout
        ' Shown modeless, so the editor stays usable while it is open.
        abt.Show()
    End Sub

    ''' <summary>
    ''' Creates any missing keys one level at a time and opens each for writing. It stores the
    ''' program's path under SOFTWARE in LocalMachine and adds OpenWithList entries and shell Open
    ''' and Edit commands for the xmlfile and xsdfile classes in ClassesRoot.
    ''' </summary>
    Private Sub RegisterFileAssociations()
        Dim indx As Integer
        Dim oKey() As String
        Dim gotKey As Boolean
        Dim oKey1 As Microsoft.Win32.RegistryKey
        Dim oKey2 As Microsoft.Win32.RegistryKey
        Dim oKey3 As Microsoft.Win32.RegistryKey
        Dim oKey4 As Microsoft.Win32.RegistryKey
        Dim stVl As String
        Dim ex As Exception
        Dim ex1 As Exception
        Dim ex2 As Exception

        ' Writing to LocalMachine and ClassesRoot needs administrator rights; any failure jumps to
        ' the outer Catch and silently ends the Sub, leaving later keys unwritten.
        Try
            gotKey = True
            oKey1 = Microsoft.Win32.Registry.LocalMachine
            gotKey = True
            ' Each block lists the child names, creates the key only when absent, then reopens it
            ' writable; CreateSubKey's own returned key is not used.
            oKey = oKey1.GetSubKeyNames
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "SOFTWARE" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey("SOFTWARE")
            oKey1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            oKey = oKey1.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "DrareRen" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey("DrareRen")
            oKey2 = oKey1.OpenSubKey("DrareRen", True)
            oKey = oKey2.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "RenmeVex" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey2.CreateSubKey("RenmeVex")
            oKey3 = oKey2.OpenSubKey("RenmeVex", True)
            ' Rewritten on every start, so it follows the program if the executable moves.
            oKey3.SetValue("rootDir", Application.ExecutablePath)

            '*** Alternative ***
            oKey1 = Microsoft.Win32.Registry.ClassesRoot
            gotKey = True
            oKey = oKey1.GetSubKeyNames
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = ".xml" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey(".xml")
            oKey1 = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(".xml", True)
            oKey = oKey1.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "OpenWithList" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey("OpenWithList")
            oKey2 = oKey1.OpenSubKey("OpenWithList", True)
            oKey = oKey2.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                ' Key names compare without case, as in the registry (Mono lists them in lower case).
                If StrComp(oKey(indx), "RenmeVex", CompareMethod.Text) = 0 Then gotKey = False : Exit For
            Next indx
            ' The association prompt appears only while .xml\OpenWithList has no RenmeVex
            ' entry. Choosing Cancel leaves the whole Sub, so no xmlfile or .xsd keys are written
            ' and the prompt returns on the next start.
            If gotKey = True Then
                If MessageBox.Show("Would you like to create XML and XSD files Association with RenmeVex?" & Chr(10) & _
                       "(When you double click the files will be opened in RenmeVex interface)", _
                       "RenmeVex Association", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub
                oKey2.CreateSubKey("RenmeVex")
            End If

            '*** Primary ***
            oKey1 = Microsoft.Win32.Registry.ClassesRoot
            oKey = oKey1.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "xmlfile" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey("xmlfile")
            oKey1 = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("xmlfile", True)
            oKey = oKey1.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "shell" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey("shell")
            oKey2 = oKey1.OpenSubKey("shell", True)
            oKey = oKey2.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "Edit_with_FenlaRen" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey2.CreateSubKey("Edit_with_FenlaRen")
            oKey3 = oKey2.OpenSubKey("Edit_with_FenlaRen", True)
            ' The odd default string is returned only when no default value exists, so an existing
            ' menu label is kept and only a missing one is written.
            stVl = oKey3.GetValue("", "qwe_(7&_25")
            If stVl = "qwe_(7&_25" Then oKey3.SetValue("", "Edit with FenlaRen")
            oKey = oKey3.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "command" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey3.CreateSubKey("command")
            oKey4 = oKey3.OpenSubKey("command", True)
            stVl = oKey4.GetValue("command", "qwe_(7&_25")
            ' The program's path and %1 are each quoted, so that paths with spaces stay whole.
            If stVl = "qwe_(7&_25" Then oKey4.SetValue("", """" & Application.ExecutablePath & """ ""%1""")

            oKey = oKey2.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "Open" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey2.CreateSubKey("Open")
            oKey3 = oKey2.OpenSubKey("Open", True)
            ' The Open label is written on every run, unlike the Edit label above.
            oKey3.SetValue("", "&Open")

            oKey = oKey3.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "command" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey3.CreateSubKey("command")
            oKey4 = oKey3.OpenSubKey("command", True)
            stVl = oKey4.GetValue("command", "qwe_(7&_25")
            If stVl = "qwe_(7&_25" Then oKey4.SetValue("", """" & Application.ExecutablePath & """ ""%1""")
            Try
                ' DeleteSubKeyTree raises when no ddeexec child exists, e.g. when command is the
                ' only child; the inner Try keeps that from skipping the .xsd part.
                If oKey3.SubKeyCount > 0 Then oKey3.DeleteSubKeyTree("ddeexec")
            Catch ex2
            End Try

            '*** Alternative ***
            oKey1 = Microsoft.Win32.Registry.ClassesRoot
            oKey = oKey1.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = ".xsd" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey(".xsd")
            oKey1 = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(".xsd", True)
            oKey = oKey1.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "OpenWithList" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey("OpenWithList")
            oKey2 = oKey1.OpenSubKey("OpenWithList", True)
            oKey = oKey2.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "RenmeVex" Then gotKey = False : Exit For
            Next indx
            ' No prompt is shown for .xsd: the choice made for .xml, earlier in the same run,
            ' covers both.
            If gotKey = True Then oKey2.CreateSubKey("RenmeVex")

            '*** Primary ***
            oKey1 = Microsoft.Win32.Registry.ClassesRoot
            oKey = oKey1.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "xsdfile" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey("xsdfile")
            oKey1 = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("xsdfile", True)
            oKey = oKey1.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "shell" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey1.CreateSubKey("shell")
            oKey2 = oKey1.OpenSubKey("shell", True)
            oKey = oKey2.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "Edit_with_FenlaRen" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey2.CreateSubKey("Edit_with_FenlaRen")
            oKey3 = oKey2.OpenSubKey("Edit_with_FenlaRen", True)
            stVl = oKey3.GetValue("", "qwe_(7&_25")
            If stVl = "qwe_(7&_25" Then oKey3.SetValue("", "Edit with FenlaRen")
            oKey = oKey3.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "command" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey3.CreateSubKey("command")
            oKey4 = oKey3.OpenSubKey("command", True)
            stVl = oKey4.GetValue("command", "qwe_(7&_25")
            If stVl = "qwe_(7&_25" Then oKey4.SetValue("", """" & Application.ExecutablePath & """ ""%1""")

            oKey = oKey2.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "Open" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey2.CreateSubKey("Open")
            oKey3 = oKey2.OpenSubKey("Open", True)
            oKey3.SetValue("", "&Open")

            oKey = oKey3.GetSubKeyNames
            gotKey = True
            For indx = 0 To oKey.Length - 1
                If oKey(indx) = "command" Then gotKey = False : Exit For
            Next indx
            If gotKey = True Then oKey3.CreateSubKey("command")
            oKey4 = oKey3.OpenSubKey("command", True)
            stVl = oKey4.GetValue("command", "qwe_(7&_25")
            If stVl = "qwe_(7&_25" Then oKey4.SetValue("", """" & Application.ExecutablePath & """ ""%1""")
            Try
                If oKey3.SubKeyCount > 0 Then oKey3.DeleteSubKeyTree("ddeexec")
            Catch ex1
            End Try
        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills up to four items of the Recent menu from the RcntFiles settings and copies the same
    ''' paths into Recents slots 1 to 4. Any exception, such as from an unreadable section, disables
    ''' the whole menu.
    ''' </summary>
    Private Sub CreateRecentsMenu()
        MenuItem12.Enabled = True
        Dim RcntFils(,) As String
        Dim indx As Integer

        Try
            ' GetAllSettings returns key and value pairs; column 1 holds the path.
            RcntFils = GetAllSettings("RenmeVex", "RcntFiles")
            For indx = LBound(RcntFils) To UBound(RcntFils)
                ' Only four menu items exist, so rows past the fourth are ignored.
                If indx = 4 Then Exit For
                If RcntFils(indx, 1) <> "" Then
                    ' Long paths keep their first 16 and last 36 characters around "...", so an
                    ' 80-character path shows as 55 characters.
                    If Len(RcntFils(indx, 1)) < 55 Then
                        MenuItem12.MenuItems(indx).Text = RcntFils(indx, 1)
                    Else
                        MenuItem12.MenuItems(indx).Text = Mid(RcntFils(indx, 1), 1, 16) & "..." & Microsoft.VisualBasic.Right(RcntFils(indx, 1), 36)
                    End If
                    MenuItem12.MenuItems(indx).Visible = True
                    ' Menu item indx matches Recents slot indx + 1, the slot LoadRcntFile reads.
                    Recents(indx + 1) = RcntFils(indx, 1)
                End If
            Next
        Catch ex As Exception
            MenuItem12.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Moves strCurrentFile to key "1" of RcntFiles and keeps up to three other distinct stored
    ''' paths after it, then rebuilds the menu. A Temp template or an empty path is not added, but
    ''' the menu is still rebuilt.
    ''' </summary>
    Private Sub AddRecentsMenu()
        ' Only slots 0 to 2 are filled; slot 3 stays Nothing and just takes part in the duplicate
        ' test.
        Dim tmpFls(3) As String
        Dim RcntFils(,) As String
        Dim indx As Integer
        Dim jndx As Integer

        Try
            ' Templates written by createNewFile lie in Temp and begin with "New", so they never
            ' reach the list.
            If strCurrentFile <> "" And InStr(strCurrentFile, "\Temp\New") = 0 Then

                tmpFls(0) = ""
                tmpFls(1) = ""
                tmpFls(2) = ""
                RcntFils = GetAllSettings("RenmeVex", "RcntFiles")
                Try
                    jndx = 0
                    ' Example: stored A, B, C, D with C current gives A, B, D, which are written
                    ' below as C, A, B, D; the current path is never kept twice.
                    For indx = 0 To UBound(RcntFils)
                        If jndx = 3 Then Exit For
                        If RcntFils(indx, 1) <> "" And RcntFils(indx, 1) <> strCurrentFile And _
                           tmpFls(0) <> RcntFils(indx, 1) And tmpFls(1) <> RcntFils(indx, 1) And _
                           tmpFls(2) <> RcntFils(indx, 1) And tmpFls(3) <> RcntFils(indx, 1) Then
                            tmpFls(jndx) = RcntFils(indx, 1)
                            jndx = jndx + 1
                        End If
                    Next indx
                Catch ex As Exception
                End Try

                ' Keys "3" and "4" are written only when enough other paths were found; otherwise
                ' their old values stay as they were.
                SaveSetting("RenmeVex", "RcntFiles", "1", strCurrentFile)
                If tmpFls(0) <> "" Then SaveSetting("RenmeVex", "RcntFiles", "2", tmpFls(0))
                If tmpFls(1) <> "" Then SaveSetting("RenmeVex", "RcntFiles", "3", tmpFls(1))
                If tmpFls(2) <> "" Then SaveSetting("RenmeVex", "RcntFiles", "4", tmpFls(2))

            End If
            CreateRecentsMenu()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Takes Recents(Indx) out of the RcntFiles settings and the menu; the later entries move up
    ''' one place.
    ''' </summary>
    Private Sub RemoveRecent(ByVal Indx As Integer)
        ' Example: A, B, C, D with slot 2 removed becomes A, C, D and an empty slot 4.
        For i As Integer = Indx To 3
            Recents(i) = Recents(i + 1)
        Next
        Recents(4) = ""
        ' Deleting the whole section and rewriting it from Recents keeps keys "1" upward
        ' contiguous with no stale entries.
        DeleteSetting("RenmeVex", "RcntFiles")
        For i As Integer = 1 To 4
            ' Each empty slot hides its menu item, since CreateRecentsMenu only ever sets items
            ' visible.
            If Recents(i) <> "" Then SaveSetting("RenmeVex", "RcntFiles", CStr(i), Recents(i)) Else MenuItem12.MenuItems(i - 1).Visible = False
        Next
        CreateRecentsMenu()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Each print job starts from the first character of the text.
        printOffset = 0
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' printOffset is the character offset where the next page starts. Print is given that
        ' offset and its result becomes the start of the following page, so pages continue until
        ' the offset reaches TextLength.
        printOffset = Editor.rchTextBox.Print(printOffset, Editor.rchTextBox.TextLength, e)
        If printOffset < Editor.rchTextBox.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        ' The Print menu item and the editor's Print button share this handler.
        PrintDocument()
    End Sub

    Public Sub PrintDocument()
        ' Mono's print dialog and preview each leave their own controller on the shared
        ' PrintDocument1, so the one it had is put back after each.
        Dim controller As System.Drawing.Printing.PrintController = PrintDocument1.PrintController
        If PrintDialog1.ShowDialog() = DialogResult.OK Then PrintDocument1.Print()
        PrintDocument1.PrintController = controller
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        ' Page settings chosen here apply to later prints and previews.
        PageSetupDialog1.ShowDialog()
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        ' The preview leaves its own controller on PrintDocument1, as in PrintDocument, so the
        ' previous one is put back once it closes.
        Dim controller As System.Drawing.Printing.PrintController = PrintDocument1.PrintController
        PrintPreviewDialog1.ShowDialog()
        PrintDocument1.PrintController = controller
    End Sub

    ''' <summary>
    ''' Starts the external converter from the path stored under its key below SOFTWARE in
    ''' LocalMachine. When a key or the path is missing, or the start fails, the user is offered the
    ''' converter's web page instead.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        Dim qMsg As String
        Dim path As String

        qMsg = "You can create valid well-formed XML document by exporting source data into XML file by using DrareRen XML Converter." & vbLf & vbLf & _
        "XML Converter is a data converting software lets the user to interactively create a data transformation." & vbLf & vbLf & _
        "Sorry, you do not have XML Converter installed on your computer. Click 'Ok' to open XML Converter web page for more information."

        ' OpenSubKey gives Nothing for a missing key, so the next call raises and lands in the
        ' Catch below.
        Try
            ' Step 1 Retrieve a reference to the LocalMachine node.
            Dim retrieveSubKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
            ' Step 2 Retrieve a reference to the first SubKey with OpenSubKey.
            Dim subKey As Microsoft.Win32.RegistryKey = retrieveSubKey.OpenSubKey("SOFTWARE")
            ' Step 3 Retrieve a reference to the second SubKey with OpenSubKey.
            Dim retrieveSubKey1 As Microsoft.Win32.RegistryKey = subKey.OpenSubKey("DrareRen")
            ' Step 4 Retrieve a reference to the third SubKey with OpenSubKey.
            Dim retrieveSubKey2 As Microsoft.Win32.RegistryKey = retrieveSubKey1.OpenSubKey("XMLConverter")
            ' Step 5 Retrieve the converter's path (this program's own is under DrareRen\RenmeVex).
            path = CStr(retrieveSubKey2.GetValue("rootDir"))
        Catch
            If MessageBox.Show(qMsg, "XML Converter interface error", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                Try
                    ' Process.Start with a web address opens it in the default browser; any
                    ' failure only shows a warning.
                    System.Diagnostics.Process.Start("http://www.drareren.example/XMLConverter.htm")
                Catch
                    MessageBox.Show("Internet connection problem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
            Exit Sub
        End Try

        Try
            ' Shell raises when the stored path cannot be run, which leads to the same offer as a
            ' missing key.
            Shell(path, AppWinStyle.NormalFocus)
        Catch
            If MessageBox.Show(qMsg, "XML Converter interface error", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                Try
                    System.Diagnostics.Process.Start("http://www.drareren.example/XMLConverter.htm")
                Catch
                    MessageBox.Show("Internet connection problem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
        End Try

    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ' Opens help with an empty topic.
        Dim objHelp As New HelpSystem()
        objHelp.Activate("")
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        ' Disposed right after it closes, since ShowDialog does not dispose the form.
        Dim pref As New frmPreferences
        pref.ShowDialog()
        pref.Dispose()

        ' After the dialog, the current global colours and grid font are applied to both data
        ' grids, so any new values show at once.
        Dim gf As New FenlaRen.GlobFunctions
        With Editor.DGXM_
            .BackColor = gf.StringToColor(glbDGBackColor, False)
            .ForeColor = gf.StringToColor(glbDGForeColor, False)
            .HeaderBackColor = gf.StringToColor(glbDGTtlBackColor, False)
            .HeaderForeColor = gf.StringToColor(glbDGTtlForeColor, False)
            ' With alternating colours off, odd rows take the normal back colour, so every row
            ' looks the same.
            If glbDGAlternColors Then
                .AlternatingBackColor = gf.StringToColor(glbDGAltBackColor, False)
            Else
                .AlternatingBackColor = .BackColor
            End If
            ' CInt raises if the stored size is not numeric; FontValue turns the stored style text
            ' into a FontStyle.
            .Font = New Font(glbXslGfont, CInt(glbXslGfontSize), Editor.XMLTrVw.FontValue(glbXslGfontStyle))
            .Refresh()
        End With

        ' Gets the same colours and font as DGXM_ above.
        With Editor.DGXML
            .BackColor = gf.StringToColor(glbDGBackColor, False)
            .ForeColor = gf.StringToColor(glbDGForeColor, False)
            .HeaderBackColor = gf.StringToColor(glbDGTtlBackColor, False)
            .HeaderForeColor = gf.StringToColor(glbDGTtlForeColor, False)
            If glbDGAlternColors Then
                .AlternatingBackColor = gf.StringToColor(glbDGAltBackColor, False)
            Else
                .AlternatingBackColor = .BackColor
            End If
            .Font = New Font(glbXslGfont, CInt(glbXslGfontSize), Editor.XMLTrVw.FontValue(glbXslGfontStyle))
            .Refresh()
        End With
    End Sub

End Class
End Namespace
