Namespace RenmeVex
Partial Public Class XMLView
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents BtnTips As System.Windows.Forms.ToolTip
    Friend WithEvents openDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Tab2, Tab3 As System.Windows.Forms.TabPage
    Friend WithEvents pnlTabXML, TopPanel, BottomPanel, Panel1, SeprtrA, SeprtrB, SeprtrC, Seprtr1,
        Seprtr2, Seprtr3, Seprtr4, Seprtr5, Seprtr6, Seprtr7, Seprtr8, Seprtr9, Seprtr0,
        SeprtrD As System.Windows.Forms.Panel
    Friend WithEvents btnValidate, btnLegend As System.Windows.Forms.Button
    Friend WithEvents btnAssignFrom, btnUtf, btnTreeCut, btnTreeCopy, btnTreePaste, btnTreeEdit,
        btnNewXML, btnNewXSD, btnOpen, btnSave, btnPrint, btnSchmPrprt, btnOpenTo,
        btnAssignTo As System.Windows.Forms.PictureBox
    Friend WithEvents lblColNumber, lblLineNumber, lblAscii, lblRowsCount As System.Windows.Forms.Label
    Friend WithEvents lineNumbersForRichText1 As LineNumbersControlForRichTextBox.LineNumbersForRichText
    Friend WithEvents DGXM_ As System.Windows.Forms.DataGrid
    Friend WithEvents MenuEditUndo, MenuEditCut, MenuEditCopy, MenuEditPaste, MenuEditFind,
        MenuEditFindNext, MenuEditReplace, MenuEditFont, MenuEditSelectAll, MenuEditValidate,
        MenuSchmPrpt, MenuSchmAdd, MenuSchmAdd1, MenuSchmAdd2, MenuSchmAdd3, MenuSchmAdd4,
        MenuSchmAdd5, MenuSchmAdd6, MenuSchmAddFacets, MenuSchmAddFacet1, MenuSchmAddFacet2,
        MenuSchmAddFacet3, MenuSchmAddFacet4, MenuSchmAddFacet5, MenuSchmAddFacet6, MenuSchmAddFacet7,
        MenuSchmAddFacet8, MenuSchmAddFacet9, MenuSchmAddFacet10, MenuSchmAddFacet11,
        MenuSchmAddFacet12, MenuSchmAdd8, MenuSchmAdd9, MenuSchmAdd10, MenuSchmAdd11, MenuSchmAdd12,
        MenuSchmAdd13, MenuSchmAdd14, MenuSchmAdd15, MenuSchmAdd16, MenuSchmAdd17, MenuSchmAdd18,
        MenuSchmAdd19, MenuSchmAdd20, MenuSchmAdd21, MenuSchmAdd22, MenuSchmAdd23, MenuSchmAdd24,
        MenuSchmAdd25, MenuSchmAdd26, MenuSchmAdd27, MenuSchmAdd28, MenuSchmAdd29, MenuSchmAdd30,
        MenuSchmAdd31, MenuSchmAdd32, MenuSchmCut, MenuSchmCopy, MenuSchmPaste, MenuSchmDelete,
        MenuSchmMoveUp, MenuSchmMoveDn, MenuGridAdd, MenuGridDesign, MenuGridDelete, MenuGridPrint,
        MenuGridFont, MenuGridConvert, MenuGridConvert1, MenuGridConvert2, MenuGridConvert3,
        MenuGridConvert4, MenuGridConvert5, MenuGridConvert6, MenuGridConvert7, MenuGridConvert8,
        MenuGridConvert9, MenuGridRelations, MenuBetterView, toolConvert1, toolConvert2, toolConvert3,
        toolConvert4, toolConvert5, toolConvert6, toolConvert7, toolConvert8,
        toolConvert9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuEdit_1, MenuEdit_2, MenuEdit_3, MenuEdit_4, MenuEdit_5, MenuSchm_1,
        MenuSchmAdd_1, MenuSchm_2, MenuGrid_1, MenuGrid_2,
        MenuGrid_3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents dialogFont1 As System.Windows.Forms.FontDialog
    Friend WithEvents ErrorListBox As System.Windows.Forms.ListBox
    Friend WithEvents OpenProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents SchmImgList As System.Windows.Forms.ImageList
    Friend WithEvents IEXMLBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents menuEdit, menuSchm, menuGrid, menuTool As New System.Windows.Forms.ContextMenuStrip

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        XMLTrVw = New DBTreeView
        XMLTrVw.SetBounds(0, 25, Panel1.Width, Panel1.Height - 25)
        XMLTrVw.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Panel1.Controls.Add(XMLTrVw)
        rchTextBox.ContextMenuStrip = menuEdit
        tvSchema.ContextMenuStrip = menuSchm
        DGXML.ContextMenuStrip = menuGrid
        pnlLWidth = tvSchema.Width
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(XMLView))
        Me.BtnTips = New System.Windows.Forms.ToolTip()
        Me.tvSchema = New System.Windows.Forms.TreeView()
        Me.openDialog = New System.Windows.Forms.OpenFileDialog()
        Me.HidetvSchema = New System.Windows.Forms.Label()
        Me.TabXML = New System.Windows.Forms.TabControl()
        Me.Tab1 = New System.Windows.Forms.TabPage()
        Me.Tab2 = New System.Windows.Forms.TabPage()
        Me.Tab3 = New System.Windows.Forms.TabPage()
        Me.Tab4 = New System.Windows.Forms.TabPage()
        Me.pnlTabXML = New System.Windows.Forms.Panel()
        Me.pnlSchemaStat = New System.Windows.Forms.Panel()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.pcbToolBar = New System.Windows.Forms.PictureBox()
        Me.pcbClose = New System.Windows.Forms.PictureBox()
        Me.pnlToolBar = New System.Windows.Forms.Panel()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.btnLegend = New System.Windows.Forms.Button()
        Me.btnListMbrs = New System.Windows.Forms.PictureBox()
        Me.btnComplTag = New System.Windows.Forms.PictureBox()
        Me.btnDecrIntd = New System.Windows.Forms.PictureBox()
        Me.btnIncrIntd = New System.Windows.Forms.PictureBox()
        Me.btnCut = New System.Windows.Forms.PictureBox()
        Me.btnCopy = New System.Windows.Forms.PictureBox()
        Me.btnPaste = New System.Windows.Forms.PictureBox()
        Me.btnUndo = New System.Windows.Forms.PictureBox()
        Me.btnFind = New System.Windows.Forms.PictureBox()
        Me.btnReplace = New System.Windows.Forms.PictureBox()
        Me.btnFont = New System.Windows.Forms.PictureBox()
        Me.btnAssignFrom = New System.Windows.Forms.PictureBox()
        Me.btnUtf = New System.Windows.Forms.PictureBox()
        Me.lblColNumber = New System.Windows.Forms.Label()
        Me.lblLineNumber = New System.Windows.Forms.Label()
        Me.lblAscii = New System.Windows.Forms.Label()
        Me.lblRowsCount = New System.Windows.Forms.Label()
        Me.lblSchmLine = New System.Windows.Forms.Label()
        Me.rchTextBox = New RSRichTextBox()
        Me.lineNumbersForRichText1 = New LineNumbersControlForRichTextBox.LineNumbersForRichText()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DGXML = New System.Windows.Forms.DataGrid()
        Me.DGXM_ = New System.Windows.Forms.DataGrid()
        Me.spltrCenter = New System.Windows.Forms.PictureBox()
        Me.btnHideStructureTree = New System.Windows.Forms.PictureBox()
        Me.lstbxHints = New System.Windows.Forms.ListBox()
        Me.SeprtrA = New System.Windows.Forms.Panel()
        Me.SeprtrB = New System.Windows.Forms.Panel()
        Me.SeprtrC = New System.Windows.Forms.Panel()
        Me.Seprtr1 = New System.Windows.Forms.Panel()
        Me.Seprtr2 = New System.Windows.Forms.Panel()
        Me.Seprtr3 = New System.Windows.Forms.Panel()
        Me.Seprtr4 = New System.Windows.Forms.Panel()
        Me.btnTreeCut = New System.Windows.Forms.PictureBox()
        Me.btnTreeCopy = New System.Windows.Forms.PictureBox()
        Me.btnTreePaste = New System.Windows.Forms.PictureBox()
        Me.btnTreeEdit = New System.Windows.Forms.PictureBox()
        Me.btnTreeFind = New System.Windows.Forms.PictureBox()
        Me.btnTreeReplace = New System.Windows.Forms.PictureBox()
        Me.btnTreeFont = New System.Windows.Forms.PictureBox()
        Me.btnTreeXSL = New System.Windows.Forms.PictureBox()
        Me.Seprtr5 = New System.Windows.Forms.Panel()
        Me.Seprtr6 = New System.Windows.Forms.Panel()
        Me.Seprtr7 = New System.Windows.Forms.Panel()
        Me.Seprtr8 = New System.Windows.Forms.Panel()
        Me.Seprtr9 = New System.Windows.Forms.Panel()
        Me.Seprtr0 = New System.Windows.Forms.Panel()
        Me.SeprtrD = New System.Windows.Forms.Panel()
        Me.MenuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit_1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit_2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuEditFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEditFindNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEditReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit_3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuEditFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit_4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit_5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuEditValidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmPrpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchm_1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSchmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacets = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAddFacet12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmAdd_1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSchm_2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSchmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSchmMoveDn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridDesign = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGrid_1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuGridPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGrid_2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuGridConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGridConvert9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGrid_3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuGridRelations = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBetterView = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolConvert9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNewXML = New System.Windows.Forms.PictureBox()
        Me.btnNewXSD = New System.Windows.Forms.PictureBox()
        Me.btnOpen = New System.Windows.Forms.PictureBox()
        Me.btnSave = New System.Windows.Forms.PictureBox()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.btnSchmCut = New System.Windows.Forms.PictureBox()
        Me.btnSchmCopy = New System.Windows.Forms.PictureBox()
        Me.btnSchmPaste = New System.Windows.Forms.PictureBox()
        Me.btnSchmPrprt = New System.Windows.Forms.PictureBox()
        Me.btnOpenTo = New System.Windows.Forms.PictureBox()
        Me.btnAssignTo = New System.Windows.Forms.PictureBox()
        Me.btnNewTbl = New System.Windows.Forms.PictureBox()
        Me.btnTblDesign = New System.Windows.Forms.PictureBox()
        Me.btnPrintGrid = New System.Windows.Forms.PictureBox()
        Me.btnFilter = New System.Windows.Forms.PictureBox()
        Me.btnFontGrid = New System.Windows.Forms.PictureBox()
        Me.btnConvert = New System.Windows.Forms.PictureBox()
        Me.btnDropdn = New System.Windows.Forms.PictureBox()
        Me.btnRship = New System.Windows.Forms.PictureBox()
        Me.btnBetterView = New System.Windows.Forms.PictureBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.dialogFont1 = New System.Windows.Forms.FontDialog()
        Me.ErrorListBox = New System.Windows.Forms.ListBox()
        Me.OpenProgress = New System.Windows.Forms.ProgressBar()
        Me.SchmImgList = New System.Windows.Forms.ImageList()
        Me.IEXMLBrowser = New System.Windows.Forms.WebBrowser()
        Me.TabXML.SuspendLayout()
        Me.Tab1.SuspendLayout()
        Me.Tab2.SuspendLayout()
        Me.Tab3.SuspendLayout()
        Me.Tab4.SuspendLayout()
        Me.pnlTabXML.SuspendLayout()
        Me.pnlSchemaStat.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.pnlToolBar.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        CType(Me.DGXML, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGXM_, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tvSchema
        '
        Me.tvSchema.ImageList = Me.SchmImgList
        Me.tvSchema.ImageIndex = 0
        ' The selection shows while the text keeps the focus, as the tree follows the caret's line.
        Me.tvSchema.HideSelection = False
        Me.tvSchema.Name = "tvSchema"
        Me.tvSchema.SelectedImageIndex = 0
        Me.tvSchema.Size = New System.Drawing.Size(208, 340)
        Me.tvSchema.TabIndex = 0
        '
        'HidetvSchema
        '
        Me.HidetvSchema.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HidetvSchema.Name = "HidetvSchema"
        Me.HidetvSchema.Text = "Please wait..."
        Me.HidetvSchema.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.HidetvSchema.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HidetvSchema.ForeColor = System.Drawing.SystemColors.Highlight
        Me.HidetvSchema.BackColor = System.Drawing.SystemColors.Window
        Me.HidetvSchema.Visible = False
        '
        'SchmImgList
        '
        Me.SchmImgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.SchmImgList.ImageSize = New System.Drawing.Size(12, 12)
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif0))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif1))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif2))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif3))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif4))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif5))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif6))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif7))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif8))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif9))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif10))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif11))
        Me.SchmImgList.Images.Add(AppImages.StringImage(AppImages.SchGif12))
        Me.SchmImgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabXML
        '
        Me.TabXML.Controls.AddRange(New System.Windows.Forms.Control() {Me.Tab1, Me.Tab2, Me.Tab3, Me.Tab4})
        Me.TabXML.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabXML.Location = New System.Drawing.Point(216, 0)
        Me.TabXML.Name = "TabXML"
        Me.TabXML.SelectedIndex = 0
        Me.TabXML.Size = New System.Drawing.Size(312, 340)
        Me.TabXML.ItemSize = New System.Drawing.Size(20, 13)
        Me.TabXML.Padding = New System.Drawing.Point(20, 2)
        Me.TabXML.BackColor = System.Drawing.Color.Transparent
        Me.TabXML.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabXML.TabIndex = 4
        '
        'Tab1
        '
        Me.Tab1.Controls.Add(Me.IEXMLBrowser)
        Me.Tab1.Location = New System.Drawing.Point(4, 22)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.Size = New System.Drawing.Size(304, 314)
        Me.Tab1.BackColor = System.Drawing.Color.Transparent
        Me.Tab1.TabIndex = 0
        Me.Tab1.Text = "View"
        Me.Tab1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        '
        'Tab2
        '
        Me.Tab2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Seprtr1, Me.Seprtr2, Me.Seprtr3, Me.btnFont, Me.SeprtrC, Me.btnUtf, Me.btnAssignFrom, Me.btnReplace, Me.btnFind, Me.btnIncrIntd, Me.btnDecrIntd, Me.btnComplTag, Me.btnListMbrs, Me.btnUndo, Me.btnPaste, Me.btnCopy, Me.btnCut, Me.lstbxHints, Me.pnlTabXML, Me.rchTextBox, Me.lineNumbersForRichText1})
        Me.Tab2.Location = New System.Drawing.Point(4, 22)
        Me.Tab2.Name = "Tab2"
        Me.Tab2.Size = New System.Drawing.Size(304, 314)
        Me.Tab2.BackColor = System.Drawing.Color.Transparent
        Me.Tab2.TabIndex = 1
        Me.Tab2.Text = "Script"
        Me.Tab2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        '
        'Tab3
        '
        Me.Tab3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1})
        Me.Tab3.Location = New System.Drawing.Point(4, 22)
        Me.Tab3.Name = "Tab3"
        Me.Tab3.Size = New System.Drawing.Size(304, 314)
        Me.Tab3.BackColor = System.Drawing.Color.Transparent
        Me.Tab3.TabIndex = 2
        Me.Tab3.Text = "Tree"
        Me.Tab3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        '
        'Tab4
        '
        Me.Tab4.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlToolBar, Me.pcbToolBar, Me.DGXML, Me.DGXM_})
        Me.Tab4.Location = New System.Drawing.Point(4, 22)
        Me.Tab4.Name = "Tab4"
        Me.Tab4.Size = New System.Drawing.Size(304, 314)
        Me.Tab4.BackColor = System.Drawing.Color.Transparent
        Me.Tab4.TabIndex = 3
        Me.Tab4.Text = "Grid"
        Me.Tab4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        '
        'pnlToolBar
        '
        Me.pnlToolBar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnlToolBar.BackColor = System.Drawing.Color.Ivory
        Me.pnlToolBar.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnNewTbl, Me.btnTblDesign, Me.btnPrintGrid, Me.btnFilter, Me.btnFontGrid, Me.btnConvert, Me.btnDropdn, Me.btnRship, Me.btnBetterView, Me.pcbClose})
        Me.pnlToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.pnlToolBar.Size = New System.Drawing.Size(236, 36)
        Me.pnlToolBar.Name = "pnlToolBar"
        Me.pnlToolBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlToolBar.Visible = False
        '
        'pcbToolBar
        '
        Me.pcbToolBar.Name = "pcbToolBar"
        Me.pcbToolBar.BackColor = System.Drawing.Color.SlateBlue
        Me.pcbToolBar.Size = New System.Drawing.Size(74, 8)
        Me.pcbToolBar.TabIndex = 1
        Me.pcbToolBar.TabStop = False
        Me.pcbToolBar.Visible = False
        Me.pcbClose.Location = New System.Drawing.Point(43, 0)
        Me.pcbToolBar.BackColor = System.Drawing.Color.SlateBlue
        '
        'pcbClose
        '
        Me.pcbClose.Name = "pcbClose"
        Me.pcbClose.Size = New System.Drawing.Size(74, 8)
        Me.pcbClose.TabIndex = 5
        Me.pcbClose.TabStop = False
        '
        'btnNewTbl
        '
        Me.btnNewTbl.Location = New System.Drawing.Point(2, 10)
        Me.btnNewTbl.Name = "btnNewTbl"
        Me.btnNewTbl.Size = New System.Drawing.Size(26, 25)
        Me.btnNewTbl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnNewTbl.TabIndex = 0
        Me.btnNewTbl.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnNewTbl, "New Table")
        '
        'btnTblDesign
        '
        Me.btnTblDesign.Location = New System.Drawing.Point(30, 10)
        Me.btnTblDesign.Name = "btnTblDesign"
        Me.btnTblDesign.Size = New System.Drawing.Size(26, 25)
        Me.btnTblDesign.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTblDesign.TabIndex = 0
        Me.btnTblDesign.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnTblDesign, "Table Design")
        '
        'btnPrintGrid
        '
        Me.btnPrintGrid.Location = New System.Drawing.Point(58, 10)
        Me.btnPrintGrid.Name = "btnPrintGrid"
        Me.btnPrintGrid.Size = New System.Drawing.Size(26, 25)
        Me.btnPrintGrid.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnPrintGrid.TabIndex = 1
        Me.btnPrintGrid.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnPrintGrid, "Print")
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(86, 10)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(26, 25)
        Me.btnFilter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnFilter.TabIndex = 2
        Me.btnFilter.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnFilter, "Filter records")
        '
        'btnFontGrid
        '
        Me.btnFontGrid.Location = New System.Drawing.Point(114, 10)
        Me.btnFontGrid.Name = "btnFontGrid"
        Me.btnFontGrid.Size = New System.Drawing.Size(26, 25)
        Me.btnFontGrid.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnFontGrid.TabIndex = 3
        Me.btnFontGrid.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnFontGrid, "Font")
        '
        'btnConvert
        '
        Me.btnConvert.Location = New System.Drawing.Point(142, 10)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(23, 25)
        Me.btnConvert.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnConvert.TabIndex = 4
        Me.btnConvert.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnConvert, "Convert XML")
        '
        'btnDropdn
        '
        Me.btnDropdn.Location = New System.Drawing.Point(164, 10)
        Me.btnDropdn.Name = "btnDropdn"
        Me.btnDropdn.Size = New System.Drawing.Size(10, 25)
        Me.btnDropdn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnDropdn.TabIndex = 5
        Me.btnDropdn.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnDropdn, "Convert XML")
        '
        'btnRship
        '
        Me.btnRship.Location = New System.Drawing.Point(178, 10)
        Me.btnRship.Name = "btnRship"
        Me.btnRship.Size = New System.Drawing.Size(26, 25)
        Me.btnRship.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnRship.TabIndex = 6
        Me.btnRship.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnRship, "Relationships")
        '
        'btnBetterView
        '
        Me.btnBetterView.Location = New System.Drawing.Point(206, 10)
        Me.btnBetterView.Name = "btnBetterView"
        Me.btnBetterView.Size = New System.Drawing.Size(26, 25)
        Me.btnBetterView.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnBetterView.TabIndex = 6
        Me.btnBetterView.TabStop = False
        Me.BtnTips.SetToolTip(Me.btnBetterView, "Better Grid View")
        '
        'pnlTabXML
        '
        Me.pnlTabXML.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnlTabXML.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnValidate, Me.Seprtr8, Me.lblRowsCount, Me.Seprtr6, Me.lblAscii, Me.Seprtr7, Me.lblColNumber, Me.lblLineNumber})
        Me.pnlTabXML.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTabXML.Location = New System.Drawing.Point(0, 294)
        Me.pnlTabXML.Name = "pnlTabXML"
        Me.pnlTabXML.Size = New System.Drawing.Size(304, 24)
        Me.pnlTabXML.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTabXML.BackColor = System.Drawing.Color.Transparent
        Me.pnlTabXML.TabIndex = 5
        '
        'BtnTips
        '
        Me.BtnTips.InitialDelay = 0
        Me.BtnTips.BackColor = System.Drawing.Color.AliceBlue
        Me.BtnTips.UseAnimation = True
        Me.BtnTips.UseFading = True
        '
        'btnValidate
        '
        Me.btnValidate.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnValidate.Location = New System.Drawing.Point(228, 0)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(90, 20)
        Me.btnValidate.TabIndex = 7
        Me.btnValidate.Image = AppImages.StringImage(AppImages.gifValidate)
        Me.btnValidate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnValidate.ForeColor = System.Drawing.Color.Black
        Me.btnValidate.Text = "Validate"
        Me.btnValidate.Enabled = False
        Me.BtnTips.SetToolTip(Me.btnValidate, "Validate XML")
        '
        'btnListMbrs
        '
        Me.btnListMbrs.Location = New System.Drawing.Point(108, 0)
        Me.btnListMbrs.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnListMbrs.Name = "btnListMbrs"
        Me.btnListMbrs.Size = New System.Drawing.Size(25, 25)
        Me.btnListMbrs.TabIndex = 6
        Me.btnListMbrs.Image = AppImages.StringImage(AppImages.gifListMbrs0)
        Me.BtnTips.SetToolTip(Me.btnListMbrs, "List Members")
        '
        'btnComplTag
        '
        Me.btnComplTag.Location = New System.Drawing.Point(133, 0)
        Me.btnComplTag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnComplTag.Name = "btnComplTag"
        Me.btnComplTag.Size = New System.Drawing.Size(25, 25)
        Me.btnComplTag.TabIndex = 5
        Me.btnComplTag.Image = AppImages.StringImage(AppImages.gifComplTag0)
        Me.BtnTips.SetToolTip(Me.btnComplTag, "Complete Tag")
        '
        'btnDecrIntd
        '
        Me.btnDecrIntd.Location = New System.Drawing.Point(158, 0)
        Me.btnDecrIntd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnDecrIntd.Name = "btnDecrIntd"
        Me.btnDecrIntd.Size = New System.Drawing.Size(25, 25)
        Me.btnDecrIntd.TabIndex = 4
        Me.btnDecrIntd.Image = AppImages.StringImage(AppImages.gifDecrIntd0)
        Me.BtnTips.SetToolTip(Me.btnDecrIntd, "Decrease Line Indent")
        '
        'btnIncrIntd
        '
        Me.btnIncrIntd.Location = New System.Drawing.Point(183, 0)
        Me.btnIncrIntd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnIncrIntd.Name = "btnIncrIntd"
        Me.btnIncrIntd.Size = New System.Drawing.Size(25, 25)
        Me.btnIncrIntd.TabIndex = 3
        Me.btnIncrIntd.Image = AppImages.StringImage(AppImages.gifIncrIntd0)
        Me.BtnTips.SetToolTip(Me.btnIncrIntd, "Increase Line Indent")
        '
        'btnCut
        '
        Me.btnCut.Location = New System.Drawing.Point(0, 0)
        Me.btnCut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnCut.ForeColor = System.Drawing.SystemColors.Control
        Me.btnCut.Name = "btnCut"
        Me.btnCut.Size = New System.Drawing.Size(26, 25)
        Me.btnCut.Image = AppImages.StringImage(AppImages.gifCut0)
        Me.BtnTips.SetToolTip(Me.btnCut, "Cut")
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(26, 0)
        Me.btnCopy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(26, 25)
        Me.btnCopy.Image = AppImages.StringImage(AppImages.gifCopy0)
        Me.BtnTips.SetToolTip(Me.btnCopy, "Copy")
        '
        'btnPaste
        '
        Me.btnPaste.Location = New System.Drawing.Point(52, 0)
        Me.btnPaste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(26, 25)
        Me.btnPaste.Image = AppImages.StringImage(AppImages.gifPaste0)
        Me.BtnTips.SetToolTip(Me.btnPaste, "Paste")
        '
        'btnUndo
        '
        Me.btnUndo.Location = New System.Drawing.Point(78, 0)
        Me.btnUndo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(26, 25)
        Me.btnUndo.Image = AppImages.StringImage(AppImages.gifUndo0)
        Me.BtnTips.SetToolTip(Me.btnUndo, "Undo")
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(212, 0)
        Me.btnFind.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(26, 25)
        Me.btnFind.Image = AppImages.StringImage(AppImages.gifFind0)
        Me.BtnTips.SetToolTip(Me.btnFind, "Find")
        '
        'btnReplace
        '
        Me.btnReplace.Location = New System.Drawing.Point(237, 0)
        Me.btnReplace.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(26, 25)
        Me.btnReplace.Image = AppImages.StringImage(AppImages.gifReplace0)
        Me.BtnTips.SetToolTip(Me.btnReplace, "Replace")
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(265, 0)
        Me.btnFont.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(26, 25)
        Me.btnFont.Image = AppImages.StringImage(AppImages.gifFont0)
        Me.BtnTips.SetToolTip(Me.btnFont, "Font")
        '
        'SeprtrC
        '
        Me.SeprtrC.Location = New System.Drawing.Point(291, 1)
        Me.SeprtrC.Name = "SeprtrC"
        Me.SeprtrC.Size = New System.Drawing.Size(1, 23)
        Me.SeprtrC.BackColor = System.Drawing.Color.Silver
        '
        'btnAssignFrom
        '
        Me.btnAssignFrom.Location = New System.Drawing.Point(293, 0)
        Me.btnAssignFrom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnAssignFrom.Name = "btnAssignFrom"
        Me.btnAssignFrom.Size = New System.Drawing.Size(26, 25)
        Me.btnAssignFrom.Image = AppImages.StringImage(AppImages.gifAssignFrom)
        Me.BtnTips.SetToolTip(Me.btnAssignFrom, "Assign XSD from file")
        '
        'btnUtf
        '
        Me.btnUtf.Location = New System.Drawing.Point(321, 0)
        Me.btnUtf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnUtf.Name = "btnUtf"
        Me.btnUtf.Size = New System.Drawing.Size(26, 25)
        Me.btnUtf.Image = AppImages.StringImage(AppImages.gifUtf)
        Me.BtnTips.SetToolTip(Me.btnUtf, "Convert encoding")
        '
        'Seprtr1
        '
        Me.Seprtr1.Location = New System.Drawing.Point(105, 1)
        Me.Seprtr1.Name = "Seprtr1"
        Me.Seprtr1.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr1.BackColor = System.Drawing.Color.Silver
        '
        'Seprtr2
        '
        Me.Seprtr2.Location = New System.Drawing.Point(210, 1)
        Me.Seprtr2.Name = "Seprtr2"
        Me.Seprtr2.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr2.BackColor = System.Drawing.Color.Silver
        '
        'Seprtr3
        '
        Me.Seprtr3.Location = New System.Drawing.Point(263, 1)
        Me.Seprtr3.Name = "Seprtr3"
        Me.Seprtr3.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr3.BackColor = System.Drawing.Color.Silver
        '
        'btnTreeCut
        '
        Me.btnTreeCut.Location = New System.Drawing.Point(0, 0)
        Me.btnTreeCut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTreeCut.ForeColor = System.Drawing.SystemColors.Control
        Me.btnTreeCut.Name = "btnTreeCut"
        Me.btnTreeCut.Size = New System.Drawing.Size(26, 25)
        Me.btnTreeCut.Image = AppImages.StringImage(AppImages.gifCut0)
        Me.BtnTips.SetToolTip(Me.btnTreeCut, "Cut")
        '
        'btnTreeCopy
        '
        Me.btnTreeCopy.Location = New System.Drawing.Point(26, 0)
        Me.btnTreeCopy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTreeCopy.Name = "btnTreeCopy"
        Me.btnTreeCopy.Size = New System.Drawing.Size(26, 25)
        Me.btnTreeCopy.Image = AppImages.StringImage(AppImages.gifCopy0)
        Me.BtnTips.SetToolTip(Me.btnTreeCopy, "Copy")
        '
        'btnTreePaste
        '
        Me.btnTreePaste.Location = New System.Drawing.Point(52, 0)
        Me.btnTreePaste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTreePaste.Name = "btnTreePaste"
        Me.btnTreePaste.Size = New System.Drawing.Size(26, 25)
        Me.btnTreePaste.Image = AppImages.StringImage(AppImages.gifPaste0)
        Me.BtnTips.SetToolTip(Me.btnTreePaste, "Paste")
        '
        'btnTreeEdit
        '
        Me.btnTreeEdit.Location = New System.Drawing.Point(80, 0)
        Me.btnTreeEdit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTreeEdit.Name = "btnTreeEdit"
        Me.btnTreeEdit.Size = New System.Drawing.Size(26, 25)
        Me.btnTreeEdit.Image = AppImages.StringImage(AppImages.TreeEdit)
        Me.BtnTips.SetToolTip(Me.btnTreeEdit, "Edit")
        '
        'btnTreeFind
        '
        Me.btnTreeFind.Location = New System.Drawing.Point(110, 0)
        Me.btnTreeFind.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTreeFind.Name = "btnTreeFind"
        Me.btnTreeFind.Size = New System.Drawing.Size(26, 25)
        Me.btnTreeFind.Image = AppImages.StringImage(AppImages.gifFind)
        Me.BtnTips.SetToolTip(Me.btnTreeFind, "Find")
        '
        'btnTreeReplace
        '
        Me.btnTreeReplace.Location = New System.Drawing.Point(136, 0)
        Me.btnTreeReplace.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTreeReplace.Name = "btnTreeReplace"
        Me.btnTreeReplace.Size = New System.Drawing.Size(26, 25)
        Me.btnTreeReplace.Image = AppImages.StringImage(AppImages.gifReplace)
        Me.BtnTips.SetToolTip(Me.btnTreeReplace, "Replace")
        '
        'btnTreeFont
        '
        Me.btnTreeFont.Location = New System.Drawing.Point(164, 0)
        Me.btnTreeFont.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTreeFont.Name = "btnTreeFont"
        Me.btnTreeFont.Size = New System.Drawing.Size(26, 25)
        Me.btnTreeFont.Image = AppImages.StringImage(AppImages.gifFont)
        Me.BtnTips.SetToolTip(Me.btnTreeFont, "Font")
        '
        'btnTreeXSL
        '
        Me.btnTreeXSL.Location = New System.Drawing.Point(194, 0)
        Me.btnTreeXSL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnTreeXSL.Name = "btnTreeXSL"
        Me.btnTreeXSL.Size = New System.Drawing.Size(26, 25)
        Me.btnTreeXSL.Image = AppImages.StringImage(AppImages.gifXSL)
        Me.BtnTips.SetToolTip(Me.btnTreeXSL, "Create XSL file")
        '
        'Seprtr5
        '
        Me.Seprtr5.Location = New System.Drawing.Point(78, 1)
        Me.Seprtr5.Name = "Seprtr5"
        Me.Seprtr5.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr5.BackColor = System.Drawing.Color.Silver
        '
        'Seprtr9
        '
        Me.Seprtr9.Location = New System.Drawing.Point(108, 1)
        Me.Seprtr9.Name = "Seprtr9"
        Me.Seprtr9.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr9.BackColor = System.Drawing.Color.Silver
        '
        'Seprtr0
        '
        Me.Seprtr0.Location = New System.Drawing.Point(162, 1)
        Me.Seprtr0.Name = "Seprtr0"
        Me.Seprtr0.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr0.BackColor = System.Drawing.Color.Silver
        '
        'SeprtrD
        '
        Me.SeprtrD.Location = New System.Drawing.Point(192, 1)
        Me.SeprtrD.Name = "SeprtrD"
        Me.SeprtrD.Size = New System.Drawing.Size(1, 23)
        Me.SeprtrD.BackColor = System.Drawing.Color.Silver
        '
        'lblColNumber
        '
        Me.lblColNumber.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblColNumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColNumber.Location = New System.Drawing.Point(60, 0)
        Me.lblColNumber.Name = "lblColNumber"
        Me.lblColNumber.Size = New System.Drawing.Size(60, 16)
        Me.lblColNumber.TabIndex = 6
        Me.lblColNumber.Text = "Col"
        Me.lblColNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLineNumber
        '
        Me.lblLineNumber.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLineNumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineNumber.Name = "lblLineNumber"
        Me.lblLineNumber.Size = New System.Drawing.Size(80, 16)
        Me.lblLineNumber.TabIndex = 5
        Me.lblLineNumber.Text = "Ln"
        Me.lblLineNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Seprtr6
        '
        Me.Seprtr6.Name = "Seprtr6"
        Me.Seprtr6.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr6.BackColor = System.Drawing.Color.Silver
        '
        'Seprtr7
        '
        Me.Seprtr7.Name = "Seprtr6"
        Me.Seprtr7.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr7.BackColor = System.Drawing.Color.Silver
        '
        'Seprtr8
        '
        Me.Seprtr8.Name = "Seprtr6"
        Me.Seprtr8.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr8.BackColor = System.Drawing.Color.Silver
        '
        'lblAscii
        '
        Me.lblAscii.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblAscii.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAscii.Location = New System.Drawing.Point(120, 0)
        Me.lblAscii.Name = "lblAscii"
        Me.lblAscii.Size = New System.Drawing.Size(120, 16)
        Me.lblAscii.TabIndex = 7
        Me.lblAscii.Text = "ASCII"
        Me.lblAscii.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowsCount
        '
        Me.lblRowsCount.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRowsCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowsCount.Location = New System.Drawing.Point(180, 0)
        Me.lblRowsCount.Name = "lblRowsCount"
        Me.lblRowsCount.Size = New System.Drawing.Size(120, 16)
        Me.lblRowsCount.Text = "Rows"
        Me.lblRowsCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rchTextBox
        '
        Me.rchTextBox.Name = "rchTextBox"
        Me.rchTextBox.Size = New System.Drawing.Size(304, 295)
        Me.rchTextBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rchTextBox.TabIndex = 2
        Me.rchTextBox.Text = ""
        '
        'lineNumbersForRichText1
        '
        Me.lineNumbersForRichText1.Location = New System.Drawing.Point(0, 25)
        Me.lineNumbersForRichText1.Name = "lineNumbersForRichText1"
        Me.lineNumbersForRichText1.ParentRichTextBox = Me.rchTextBox
        Me.lineNumbersForRichText1.Size = New System.Drawing.Size(25, 210)
        Me.lineNumbersForRichText1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnTreeXSL, Me.SeprtrD, Me.btnTreeFont, Me.Seprtr0, Me.btnTreeReplace, Me.btnTreeFind, Me.Seprtr9, Me.btnTreeEdit, Me.Seprtr5, Me.btnTreePaste, Me.btnTreeCopy, Me.btnTreeCut})
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 314)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.TabIndex = 4
        '
        'DGXML
        '
        Me.DGXML.DataMember = ""
        Me.DGXML.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGXML.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DGXML.Name = "DGXML"
        Me.DGXML.Size = New System.Drawing.Size(304, 314)
        Me.DGXML.TabIndex = 0
        Me.DGXML.Visible = False
        '
        'DGXM_
        '
        Me.DGXM_.DataMember = ""
        Me.DGXM_.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGXM_.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DGXM_.Name = "DGXM_"
        Me.DGXM_.Size = New System.Drawing.Size(304, 314)
        Me.DGXM_.TabIndex = 20
        Me.DGXM_.Visible = False
        '
        'spltrCenter
        '
        Me.spltrCenter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.spltrCenter.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.spltrCenter.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.spltrCenter.Location = New System.Drawing.Point(210, 0)
        Me.spltrCenter.Name = "spltrCenter"
        Me.spltrCenter.Size = New System.Drawing.Size(2, 200)
        Me.spltrCenter.TabIndex = 5
        Me.spltrCenter.TabStop = False
        Me.spltrCenter.Height = MyBase.Height
        '
        'btnHideStructureTree
        '
        Me.btnHideStructureTree.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHideStructureTree.BackColor = System.Drawing.Color.Lavender
        Me.btnHideStructureTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHideStructureTree.Location = New System.Drawing.Point(205, 0)
        Me.btnHideStructureTree.Name = "btnHideStructureTree"
        Me.btnHideStructureTree.Size = New System.Drawing.Size(10, 10)
        Me.btnHideStructureTree.TabIndex = 6
        Me.btnHideStructureTree.TabStop = False
        Me.btnHideStructureTree.Height = 10
        Me.btnHideStructureTree.Image = AppImages.StringImage(AppImages.gifCloseTree)
        Me.BtnTips.SetToolTip(Me.btnHideStructureTree, "Hide XML Schema Structure Tree")
        '
        'lstbxHints
        '
        Me.lstbxHints.Location = New System.Drawing.Point(10, 10)
        Me.lstbxHints.Name = "lstbxHints"
        Me.lstbxHints.Size = New System.Drawing.Size(180, 80)
        Me.lstbxHints.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstbxHints.Visible = False
        '
        'menuEdit
        '
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEditUndo})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEdit_1})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEditCut, Me.MenuEditCopy, Me.MenuEditPaste})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEdit_2})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEditFind, Me.MenuEditFindNext, Me.MenuEditReplace})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEdit_3})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEditFont})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEdit_4})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEditSelectAll})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEdit_5})
        Me.menuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEditValidate})
        Me.MenuEditUndo.MergeIndex = 0
        Me.MenuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.MenuEditUndo.Text = "Undo"
        Me.MenuEditUndo.Image = AppImages.StringImage(AppImages.gifUndo)
        Me.MenuEdit_1.MergeIndex = 1
        Me.MenuEdit_1.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        Me.MenuEditCut.MergeIndex = 2
        Me.MenuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.MenuEditCut.Text = "Cut"
        Me.MenuEditCut.Image = AppImages.StringImage(AppImages.gifCut)
        '
        'MenuEditCopy
        '
        Me.MenuEditCopy.MergeIndex = 3
        Me.MenuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.MenuEditCopy.Text = "Copy"
        Me.MenuEditCopy.Image = AppImages.StringImage(AppImages.gifCopy)
        '
        'MenuEditPaste
        '
        Me.MenuEditPaste.MergeIndex = 4
        Me.MenuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.MenuEditPaste.Text = "Paste"
        Me.MenuEditPaste.Image = AppImages.StringImage(AppImages.gifPaste)
        '
        'MenuEdit_2
        '
        Me.MenuEdit_2.MergeIndex = 5
        Me.MenuEdit_2.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuEditFind
        '
        Me.MenuEditFind.MergeIndex = 6
        Me.MenuEditFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.MenuEditFind.Text = "Find"
        Me.MenuEditFind.Image = AppImages.StringImage(AppImages.gifFind)
        '
        'MenuEditFindNext
        '
        Me.MenuEditFindNext.MergeIndex = 7
        Me.MenuEditFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.MenuEditFindNext.Text = "Find Next"
        '
        'MenuEditReplace
        '
        Me.MenuEditReplace.MergeIndex = 8
        Me.MenuEditReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.MenuEditReplace.Text = "Replace"
        Me.MenuEditReplace.Image = AppImages.StringImage(AppImages.gifReplace)
        '
        'MenuEdit_3
        '
        Me.MenuEdit_3.MergeIndex = 9
        Me.MenuEdit_3.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuEditFont
        '
        Me.MenuEditFont.MergeIndex = 10
        Me.MenuEditFont.Text = "Font"
        Me.MenuEditFont.Image = AppImages.StringImage(AppImages.gifFont)
        '
        'MenuEdit_4
        '
        Me.MenuEdit_4.MergeIndex = 11
        Me.MenuEdit_4.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuEditSelectAll
        '
        Me.MenuEditSelectAll.MergeIndex = 12
        Me.MenuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.MenuEditSelectAll.Text = "Select All"
        '
        'MenuEdit_5
        '
        Me.MenuEdit_5.MergeIndex = 13
        Me.MenuEdit_5.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuEditValidate
        '
        Me.MenuEditValidate.MergeIndex = 14
        Me.MenuEditValidate.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.MenuEditValidate.Text = "Validate XML"
        Me.MenuEditValidate.Image = AppImages.StringImage(AppImages.gifValidate)
        '
        'menuSchm
        '
        Me.menuSchm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSchmPrpt})
        Me.menuSchm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSchm_1})
        Me.menuSchm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSchmAdd})
        Me.menuSchm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSchm_2})
        Me.menuSchm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSchmCut, Me.MenuSchmCopy, Me.MenuSchmPaste, Me.MenuSchmDelete, Me.MenuSchmMoveUp, Me.MenuSchmMoveDn})
        '
        'MenuSchmPrpt
        '
        Me.MenuSchmPrpt.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.MenuSchmPrpt.Text = "Properties"
        Me.MenuSchmPrpt.Image = AppImages.StringImage(AppImages.PrprtGif0)
        '
        'MenuSchm_1
        '
        Me.MenuSchm_1.MergeIndex = 1
        Me.MenuSchm_1.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuSchmAdd
        '
        Me.MenuSchmAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSchmAdd1, Me.MenuSchmAdd2, Me.MenuSchmAdd3, Me.MenuSchmAdd4, Me.MenuSchmAdd5, Me.MenuSchmAdd6, Me.MenuSchmAddFacets, Me.MenuSchmAdd17, Me.MenuSchmAdd18, Me.MenuSchmAdd8, Me.MenuSchmAdd9, Me.MenuSchmAdd10, Me.MenuSchmAdd11, Me.MenuSchmAdd12, Me.MenuSchmAdd13, Me.MenuSchmAdd15, Me.MenuSchmAdd16, Me.MenuSchmAdd19, Me.MenuSchmAdd20, Me.MenuSchmAdd21, Me.MenuSchmAdd22, Me.MenuSchmAdd23, Me.MenuSchmAdd24, Me.MenuSchmAdd25, Me.MenuSchmAdd26, Me.MenuSchmAdd27, Me.MenuSchmAdd28, Me.MenuSchmAdd29, Me.MenuSchmAdd30, Me.MenuSchmAdd31, Me.MenuSchmAdd32, Me.MenuSchmAdd14})
        Me.MenuSchmAdd.Text = "Add"
        '
        'MenuSchmAdd1
        '
        Me.MenuSchmAdd1.Text = "New Element"
        Me.MenuSchmAdd1.Image = AppImages.StringImage(AppImages.SchGif10)
        '
        'MenuSchmAdd2
        '
        Me.MenuSchmAdd2.Text = "New Attribute"
        Me.MenuSchmAdd2.Image = AppImages.StringImage(AppImages.SchGif8)
        '
        'MenuSchmAdd3
        '
        Me.MenuSchmAdd3.Text = "New ComplexType"
        Me.MenuSchmAdd3.Image = AppImages.StringImage(AppImages.SchGif1)
        '
        'MenuSchmAdd4
        '
        Me.MenuSchmAdd4.Text = "New SimpleType"
        Me.MenuSchmAdd4.Image = AppImages.StringImage(AppImages.SchGif11)
        '
        'MenuSchmAdd5
        '
        Me.MenuSchmAdd5.Text = "New Group"
        Me.MenuSchmAdd5.Image = AppImages.StringImage(AppImages.SchGif2)
        '
        'MenuSchmAdd6
        '
        Me.MenuSchmAdd6.Text = "New AttributeGroup"
        Me.MenuSchmAdd6.Image = AppImages.StringImage(AppImages.SchGif2)
        '
        'MenuSchmAddFacets
        '
        Me.MenuSchmAddFacets.Text = "New Facet"
        Me.MenuSchmAddFacets.Image = AppImages.StringImage(AppImages.SchGif5)
        Me.MenuSchmAddFacets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSchmAddFacet1, Me.MenuSchmAddFacet2, Me.MenuSchmAddFacet3, Me.MenuSchmAddFacet4, Me.MenuSchmAddFacet5, Me.MenuSchmAddFacet6, Me.MenuSchmAddFacet7, Me.MenuSchmAddFacet8, Me.MenuSchmAddFacet9, Me.MenuSchmAddFacet10, Me.MenuSchmAddFacet11, Me.MenuSchmAddFacet12})
        '
        'MenuSchmAddFacet1
        '
        Me.MenuSchmAddFacet1.Text = "Enumeration"
        Me.MenuSchmAddFacet1.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet2
        '
        Me.MenuSchmAddFacet2.Text = "Pattern"
        Me.MenuSchmAddFacet2.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet3
        '
        Me.MenuSchmAddFacet3.Text = "Length"
        Me.MenuSchmAddFacet3.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet4
        '
        Me.MenuSchmAddFacet4.Text = "FractionDigits"
        Me.MenuSchmAddFacet4.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet5
        '
        Me.MenuSchmAddFacet5.Text = "MaxExclusive"
        Me.MenuSchmAddFacet5.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet6
        '
        Me.MenuSchmAddFacet6.Text = "MaxInclusive"
        Me.MenuSchmAddFacet6.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet7
        '
        Me.MenuSchmAddFacet7.Text = "MaxLength"
        Me.MenuSchmAddFacet7.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet8
        '
        Me.MenuSchmAddFacet8.Text = "MinExclusive"
        Me.MenuSchmAddFacet8.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet9
        '
        Me.MenuSchmAddFacet9.Text = "MinInclusive"
        Me.MenuSchmAddFacet9.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet10
        '
        Me.MenuSchmAddFacet10.Text = "MinLength"
        Me.MenuSchmAddFacet10.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet11
        '
        Me.MenuSchmAddFacet11.Text = "TotalDigits"
        Me.MenuSchmAddFacet11.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAddFacet12
        '
        Me.MenuSchmAddFacet12.Text = "WhiteSpace"
        Me.MenuSchmAddFacet12.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAdd8
        '
        Me.MenuSchmAdd8.Text = "New Sequence"
        Me.MenuSchmAdd8.Image = AppImages.StringImage(AppImages.SchGif4)
        '
        'MenuSchmAdd9
        '
        Me.MenuSchmAdd9.Text = "New Choice"
        Me.MenuSchmAdd9.Image = AppImages.StringImage(AppImages.SchGif4)
        '
        'MenuSchmAdd10
        '
        Me.MenuSchmAdd10.Text = "New All"
        Me.MenuSchmAdd10.Image = AppImages.StringImage(AppImages.SchGif4)
        '
        'MenuSchmAdd11
        '
        Me.MenuSchmAdd11.Text = "New Restriction"
        Me.MenuSchmAdd11.Image = AppImages.StringImage(AppImages.SchGif6)
        '
        'MenuSchmAdd12
        '
        Me.MenuSchmAdd12.Text = "New SimpleTypeUnion"
        Me.MenuSchmAdd12.Image = AppImages.StringImage(AppImages.SchGif6)
        '
        'MenuSchmAdd13
        '
        Me.MenuSchmAdd13.Text = "New SimpleTypeList"
        Me.MenuSchmAdd13.Image = AppImages.StringImage(AppImages.SchGif6)
        '
        'MenuSchmAdd14
        '
        Me.MenuSchmAdd14.Text = "Annotation"
        Me.MenuSchmAdd14.Image = AppImages.StringImage(AppImages.SchGif3)
        '
        'MenuSchmAdd15
        '
        Me.MenuSchmAdd15.Text = "Documentation"
        Me.MenuSchmAdd15.Image = AppImages.StringImage(AppImages.SchGif12)
        '
        'MenuSchmAdd16
        '
        Me.MenuSchmAdd16.Text = "AppInfo"
        Me.MenuSchmAdd16.Image = AppImages.StringImage(AppImages.SchGif7)
        '
        'MenuSchmAdd17
        '
        Me.MenuSchmAdd17.Text = "New Any"
        Me.MenuSchmAdd17.Image = AppImages.StringImage(AppImages.SchGif9)
        '
        'MenuSchmAdd18
        '
        Me.MenuSchmAdd18.Text = "New AnyAttribute"
        Me.MenuSchmAdd18.Image = AppImages.StringImage(AppImages.SchGif9)
        '
        'MenuSchmAdd19
        '
        Me.MenuSchmAdd19.Text = "New SimpleContent"
        Me.MenuSchmAdd19.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAdd20
        '
        Me.MenuSchmAdd20.Text = "New ComplexContent"
        Me.MenuSchmAdd20.Image = AppImages.StringImage(AppImages.SchGif5)
        '
        'MenuSchmAdd21
        '
        Me.MenuSchmAdd21.Text = "New Extension"
        Me.MenuSchmAdd21.Image = AppImages.StringImage(AppImages.SchGif6)
        '
        'MenuSchmAdd22
        '
        Me.MenuSchmAdd22.Text = "Group Reference"
        Me.MenuSchmAdd22.Image = AppImages.StringImage(AppImages.SchGif12)
        '
        'MenuSchmAdd23
        '
        Me.MenuSchmAdd23.Text = "AttributeGroup Reference"
        Me.MenuSchmAdd23.Image = AppImages.StringImage(AppImages.SchGif12)
        '
        'MenuSchmAdd24
        '
        Me.MenuSchmAdd24.Text = "Import"
        Me.MenuSchmAdd24.Image = AppImages.StringImage(AppImages.SchGif7)
        '
        'MenuSchmAdd25
        '
        Me.MenuSchmAdd25.Text = "Include"
        Me.MenuSchmAdd25.Image = AppImages.StringImage(AppImages.SchGif7)
        '
        'MenuSchmAdd26
        '
        Me.MenuSchmAdd26.Text = "New Unique"
        Me.MenuSchmAdd26.Image = AppImages.StringImage(AppImages.SchGif7)
        '
        'MenuSchmAdd27
        '
        Me.MenuSchmAdd27.Text = "New Key"
        Me.MenuSchmAdd27.Image = AppImages.StringImage(AppImages.SchGif7)
        '
        'MenuSchmAdd28
        '
        Me.MenuSchmAdd28.Text = "New Key Reference"
        Me.MenuSchmAdd28.Image = AppImages.StringImage(AppImages.SchGif7)
        '
        'MenuSchmAdd29
        '
        Me.MenuSchmAdd29.Text = "New Field"
        Me.MenuSchmAdd29.Image = AppImages.StringImage(AppImages.SchGif9)
        '
        'MenuSchmAdd30
        '
        Me.MenuSchmAdd30.Text = "Selector"
        Me.MenuSchmAdd30.Image = AppImages.StringImage(AppImages.SchGif9)
        '
        'MenuSchmAdd31
        '
        Me.MenuSchmAdd31.Text = "Notation"
        Me.MenuSchmAdd31.Image = AppImages.StringImage(AppImages.SchGif3)
        '
        'MenuSchmAdd32
        '
        Me.MenuSchmAdd32.Text = "Redefine"
        Me.MenuSchmAdd32.Image = AppImages.StringImage(AppImages.SchGif3)
        '
        'MenuSchmAdd_1
        '
        Me.MenuSchmAdd_1.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuSchm_2
        '
        Me.MenuSchm_2.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuSchmCut
        '
        Me.MenuSchmCut.Text = "Cut"
        Me.MenuSchmCut.Image = AppImages.StringImage(AppImages.gifCut)
        '
        'MenuSchmCopy
        '
        Me.MenuSchmCopy.Text = "Copy"
        Me.MenuSchmCopy.Image = AppImages.StringImage(AppImages.gifCopy)
        '
        'MenuSchmPaste
        '
        Me.MenuSchmPaste.Text = "Paste"
        Me.MenuSchmPaste.Image = AppImages.StringImage(AppImages.gifPaste)
        '
        'MenuSchmDelete
        '
        Me.MenuSchmDelete.Text = "Delete"
        '
        'MenuSchmMoveUp
        '
        Me.MenuSchmMoveUp.Text = "Move Up"
        '
        'MenuSchmMoveDn
        '
        Me.MenuSchmMoveDn.Text = "Move Down"
        '
        'menuGrid
        '
        Me.menuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuGridAdd, Me.MenuGridDesign, Me.MenuGridDelete})
        Me.menuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuGrid_1})
        Me.menuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuGridPrint, Me.MenuGridFilter, Me.MenuGridFont})
        Me.menuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuGrid_2})
        Me.menuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuGridConvert})
        Me.menuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuGrid_3})
        Me.menuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuGridRelations, Me.MenuBetterView})
        '
        'MenuGridAdd
        '
        Me.MenuGridAdd.Text = "Create Table"
        Me.MenuGridAdd.Image = AppImages.StringImage(AppImages.gifNewTbl)
        '
        'MenuGridDesign
        '
        Me.MenuGridDesign.Text = "Design Table"
        Me.MenuGridDesign.Image = AppImages.StringImage(AppImages.gifTblDesign)
        '
        'MenuGridDelete
        '
        Me.MenuGridDelete.Text = "Delete Table"
        '
        'MenuGrid_1
        '
        Me.MenuGrid_1.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuGridPrint
        '
        Me.MenuGridPrint.Text = "Print"
        Me.MenuGridPrint.Image = AppImages.StringImage(AppImages.gifPrint)
        '
        'MenuGridFilter
        '
        Me.MenuGridFilter.Text = "Filter records"
        Me.MenuGridFilter.Image = AppImages.StringImage(AppImages.gifFilter)
        '
        'MenuGridFont
        '
        Me.MenuGridFont.Text = "Font"
        Me.MenuGridFont.Image = AppImages.StringImage(AppImages.gifFont)
        '
        'MenuGrid_2
        '
        Me.MenuGrid_2.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuGridConvert
        '
        Me.MenuGridConvert.Text = "Export to"
        Me.MenuGridConvert.Image = AppImages.StringImage(AppImages.gifConvert)
        Me.MenuGridConvert.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuGridConvert1, Me.MenuGridConvert2, Me.MenuGridConvert3, Me.MenuGridConvert4, Me.MenuGridConvert5, Me.MenuGridConvert6, Me.MenuGridConvert7, Me.MenuGridConvert8, Me.MenuGridConvert9})
        '
        'MenuGridConvert1
        '
        Me.MenuGridConvert1.Text = "TXT"
        Me.MenuGridConvert1.Image = frmConvert.ImageList1.Images(11)
        '
        'MenuGridConvert2
        '
        Me.MenuGridConvert2.Text = "CSV"
        Me.MenuGridConvert2.Image = frmConvert.ImageList1.Images(12)
        '
        'MenuGridConvert3
        '
        Me.MenuGridConvert3.Text = "HTML"
        Me.MenuGridConvert3.Image = frmConvert.ImageList1.Images(2)
        '
        'MenuGridConvert4
        '
        Me.MenuGridConvert4.Text = "Access"
        Me.MenuGridConvert4.Image = frmConvert.ImageList1.Images(13)
        '
        'MenuGridConvert5
        '
        Me.MenuGridConvert5.Text = "Excel"
        Me.MenuGridConvert5.Image = frmConvert.ImageList1.Images(14)
        '
        'MenuGridConvert6
        '
        Me.MenuGridConvert6.Text = "SQL Server"
        Me.MenuGridConvert6.Image = frmConvert.ImageList1.Images(6)
        '
        'MenuGridConvert7
        '
        Me.MenuGridConvert7.Text = "PDF"
        Me.MenuGridConvert7.Image = frmConvert.ImageList1.Images(8)
        '
        'MenuGridConvert8
        '
        Me.MenuGridConvert8.Text = "Word"
        Me.MenuGridConvert8.Image = frmConvert.ImageList1.Images(10)
        '
        'MenuGridConvert9
        '
        Me.MenuGridConvert9.Text = "JSON"
        Me.MenuGridConvert9.Image = frmConvert.ImageList1.Images(16)
        '
        'MenuGrid_3
        '
        Me.MenuGrid_3.AccessibleRole = System.Windows.Forms.AccessibleRole.Separator
        '
        'MenuGridRelations
        '
        Me.MenuGridRelations.Text = "Relationships"
        Me.MenuGridRelations.Image = AppImages.StringImage(AppImages.gifRship)
        '
        'MenuBetterView
        '
        Me.MenuBetterView.Text = "Better Grid View"
        Me.MenuBetterView.Image = AppImages.StringImage(AppImages.gifEye)
        '
        'menuTool
        '
        Me.menuTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolConvert1, Me.toolConvert2, Me.toolConvert3, Me.toolConvert4, Me.toolConvert5, Me.toolConvert6, Me.toolConvert7, Me.toolConvert8, Me.toolConvert9})
        Me.toolConvert1.Text = "TXT"
        Me.toolConvert1.Image = frmConvert.ImageList1.Images(11)
        '
        'toolConvert2
        '
        Me.toolConvert2.Text = "CSV"
        Me.toolConvert2.Image = frmConvert.ImageList1.Images(12)
        '
        'toolConvert3
        '
        Me.toolConvert3.Text = "HTML"
        Me.toolConvert3.Image = frmConvert.ImageList1.Images(2)
        '
        'toolConvert4
        '
        Me.toolConvert4.Text = "Access"
        Me.toolConvert4.Image = frmConvert.ImageList1.Images(13)
        '
        'toolConvert5
        '
        Me.toolConvert5.Text = "Excel"
        Me.toolConvert5.Image = frmConvert.ImageList1.Images(14)
        '
        'toolConvert6
        '
        Me.toolConvert6.Text = "SQL Server"
        Me.toolConvert6.Image = frmConvert.ImageList1.Images(6)
        '
        'toolConvert7
        '
        Me.toolConvert7.Text = "PDF"
        Me.toolConvert7.Image = frmConvert.ImageList1.Images(8)
        '
        'toolConvert8
        '
        Me.toolConvert8.Text = "Word"
        Me.toolConvert8.Image = frmConvert.ImageList1.Images(10)
        '
        'toolConvert9
        '
        Me.toolConvert9.Text = "JSON"
        Me.toolConvert9.Image = frmConvert.ImageList1.Images(16)
        '
        'btnNewXML
        '
        Me.btnNewXML.Location = New System.Drawing.Point(0, 0)
        Me.btnNewXML.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnNewXML.ForeColor = System.Drawing.SystemColors.Control
        Me.btnNewXML.Name = "btnNewXML"
        Me.btnNewXML.Size = New System.Drawing.Size(26, 25)
        Me.btnNewXML.Image = AppImages.StringImage(AppImages.gifNewXML)
        Me.BtnTips.SetToolTip(Me.btnNewXML, "New XML")
        '
        'btnNewXSD
        '
        Me.btnNewXSD.Location = New System.Drawing.Point(26, 0)
        Me.btnNewXSD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnNewXSD.Name = "btnNewXSD"
        Me.btnNewXSD.Size = New System.Drawing.Size(26, 25)
        Me.btnNewXSD.Image = AppImages.StringImage(AppImages.gifNewXSD)
        Me.BtnTips.SetToolTip(Me.btnNewXSD, "New XSD")
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(52, 0)
        Me.btnOpen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(26, 25)
        Me.btnOpen.Image = AppImages.StringImage(AppImages.gifOpen)
        Me.BtnTips.SetToolTip(Me.btnOpen, "Open")
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(78, 0)
        Me.btnSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(26, 25)
        Me.btnSave.Image = AppImages.StringImage(AppImages.gifSave)
        Me.BtnTips.SetToolTip(Me.btnSave, "Save")
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(104, 0)
        Me.btnPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(26, 25)
        Me.btnPrint.Image = AppImages.StringImage(AppImages.gifPrint)
        Me.BtnTips.SetToolTip(Me.btnPrint, "Print")
        '
        'SeprtrA
        '
        Me.SeprtrA.Location = New System.Drawing.Point(131, 1)
        Me.SeprtrA.Name = "SeprtrA"
        Me.SeprtrA.Size = New System.Drawing.Size(1, 23)
        Me.SeprtrA.BackColor = System.Drawing.Color.Silver
        '
        'btnSchmCut
        '
        Me.btnSchmCut.Location = New System.Drawing.Point(132, 0)
        Me.btnSchmCut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnSchmCut.ForeColor = System.Drawing.SystemColors.Control
        Me.btnSchmCut.Name = "btnSchmCut"
        Me.btnSchmCut.Size = New System.Drawing.Size(26, 25)
        Me.btnSchmCut.Image = AppImages.StringImage(AppImages.gifCut0)
        Me.BtnTips.SetToolTip(Me.btnSchmCut, "Cut")
        '
        'btnSchmCopy
        '
        Me.btnSchmCopy.Location = New System.Drawing.Point(158, 0)
        Me.btnSchmCopy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnSchmCopy.Name = "btnSchmCopy"
        Me.btnSchmCopy.Size = New System.Drawing.Size(26, 25)
        Me.btnSchmCopy.Image = AppImages.StringImage(AppImages.gifCopy0)
        Me.BtnTips.SetToolTip(Me.btnSchmCopy, "Copy")
        '
        'btnSchmPaste
        '
        Me.btnSchmPaste.Location = New System.Drawing.Point(184, 0)
        Me.btnSchmPaste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnSchmPaste.Name = "btnSchmPaste"
        Me.btnSchmPaste.Size = New System.Drawing.Size(26, 25)
        Me.btnSchmPaste.Image = AppImages.StringImage(AppImages.gifPaste0)
        Me.BtnTips.SetToolTip(Me.btnSchmPaste, "Paste")
        '
        'Seprtr4
        '
        Me.Seprtr4.Location = New System.Drawing.Point(211, 1)
        Me.Seprtr4.Name = "Seprtr4"
        Me.Seprtr4.Size = New System.Drawing.Size(1, 23)
        Me.Seprtr4.BackColor = System.Drawing.Color.Silver
        '
        'btnSchmPrprt
        '
        Me.btnSchmPrprt.Location = New System.Drawing.Point(213, 0)
        Me.btnSchmPrprt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnSchmPrprt.Name = "btnSchmPrprt"
        Me.btnSchmPrprt.Size = New System.Drawing.Size(26, 25)
        Me.btnSchmPrprt.Image = AppImages.StringImage(AppImages.PrprtGif0)
        Me.BtnTips.SetToolTip(Me.btnSchmPrprt, "Properties")
        '
        'SeprtrB
        '
        Me.SeprtrB.Location = New System.Drawing.Point(240, 1)
        Me.SeprtrB.Name = "SeprtrB"
        Me.SeprtrB.Size = New System.Drawing.Size(1, 23)
        Me.SeprtrB.BackColor = System.Drawing.Color.Silver
        '
        'btnOpenTo
        '
        Me.btnOpenTo.Location = New System.Drawing.Point(242, 0)
        Me.btnOpenTo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnOpenTo.Name = "btnOpenTo"
        Me.btnOpenTo.Size = New System.Drawing.Size(26, 25)
        Me.btnOpenTo.Image = AppImages.StringImage(AppImages.gifOpenTo)
        Me.BtnTips.SetToolTip(Me.btnOpenTo, "Open XSD in separate window")
        '
        'btnAssignTo
        '
        Me.btnAssignTo.Location = New System.Drawing.Point(268, 0)
        Me.btnAssignTo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnAssignTo.Name = "btnAssignTo"
        Me.btnAssignTo.Size = New System.Drawing.Size(26, 25)
        Me.btnAssignTo.Image = AppImages.StringImage(AppImages.gifAssignTo)
        Me.BtnTips.SetToolTip(Me.btnAssignTo, "Assign XSD to XML")
        '
        'ErrorListBox
        '
        Me.ErrorListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorListBox.Name = "ErrorListBox"
        Me.ErrorListBox.Size = New System.Drawing.Size(480, 50)
        Me.ErrorListBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ErrorListBox.IntegralHeight = False
        '
        'OpenProgress
        '
        Me.OpenProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OpenProgress.Name = "OpenProgress"
        Me.OpenProgress.Size = New System.Drawing.Size(480, 16)
        Me.OpenProgress.Visible = False
        '
        'IEXMLBrowser
        '
        Me.IEXMLBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IEXMLBrowser.Visible = True
        '
        'lblSchmLine
        '
        Me.lblSchmLine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSchmLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchmLine.Location = New System.Drawing.Point(60, 0)
        Me.lblSchmLine.Name = "lblSchmLine"
        Me.lblSchmLine.Size = New System.Drawing.Size(100, 17)
        Me.lblSchmLine.TabIndex = 6
        Me.lblSchmLine.Text = "Ln "
        Me.lblSchmLine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSchemaStat
        '
        Me.pnlSchemaStat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnlSchemaStat.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnLegend, Me.lblSchmLine})
        Me.pnlSchemaStat.Location = New System.Drawing.Point(0, 294)
        Me.pnlSchemaStat.Name = "pnlSchemaStat"
        Me.pnlSchemaStat.Size = New System.Drawing.Size(304, 25)
        Me.pnlSchemaStat.TabIndex = 5
        '
        'btnLegend
        '
        Me.btnLegend.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLegend.Location = New System.Drawing.Point(228, 0)
        Me.btnLegend.Image = AppImages.StringImage(AppImages.SchGif)
        Me.btnLegend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLegend.ForeColor = System.Drawing.Color.Black
        Me.btnLegend.BackColor = System.Drawing.SystemColors.Control
        Me.btnLegend.Name = "btnLegend"
        Me.btnLegend.Size = New System.Drawing.Size(80, 20)
        Me.btnLegend.Text = "Legend"
        Me.BtnTips.SetToolTip(Me.btnLegend, "XSD Schema Legend")
        '
        'TopPanel
        '
        Me.TopPanel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TopPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.spltrCenter, Me.btnHideStructureTree, Me.TabXML, Me.tvSchema, Me.HidetvSchema, Me.btnNewXML, Me.btnNewXSD, Me.btnOpen, Me.btnSave, Me.btnPrint, Me.SeprtrA, Me.btnSchmCut, Me.btnSchmCopy, Me.btnSchmPaste, Me.Seprtr4, Me.btnSchmPrprt, Me.SeprtrB, Me.btnOpenTo, Me.btnAssignTo, Me.pnlSchemaStat})
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TopPanel.Name = "TopPanel"
        '
        'BottomPanel
        '
        Me.BottomPanel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.OpenProgress, Me.ErrorListBox})
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BottomPanel.Height = 0
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(739, 0)
        Me.PrintPreviewDialog1.MaximumSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Opacity = 1
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'XMLView
        '
        Me.ClientSize = New System.Drawing.Size(528, 340)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TopPanel, Me.BottomPanel})
        Me.Name = "XMLView"
        Me.TabXML.ResumeLayout(False)
        Me.Tab1.ResumeLayout(False)
        Me.Tab2.ResumeLayout(False)
        Me.Tab3.ResumeLayout(False)
        Me.Tab4.ResumeLayout(False)
        Me.pnlTabXML.ResumeLayout(False)
        Me.pnlSchemaStat.ResumeLayout(False)
        Me.TopPanel.ResumeLayout(False)
        Me.pnlToolBar.ResumeLayout(False)
        Me.BottomPanel.ResumeLayout(False)
        CType(Me.DGXML, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGXM_, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
