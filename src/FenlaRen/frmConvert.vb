Imports System.Data.SqlClient

Namespace RenmeVex
Public Class frmConvert

    Public DBDataSet As DataSet                                                     'Вихідна база даних
    Public DBView As DataView                                                       'Вихідні дані
    Dim TnList(,) As String                                                         'Масив назв полів таблиць бази даних (без вкладених таблиць)
    Dim TrLine() As Object                                                          'Кількість полів кожної основної таблиці
    Dim GlobF As New GlobFunctions
    ''' <summary>The Access version picked in frmAccessFormats: 95, 97, 00 or 03.</summary>
    Dim AccessFormat As String

    Public Sub New()
        InitializeComponent()
        AddHandler btnHelp.Click, AddressOf btnHelp_Click
        AddHandler ListView1.SelectedIndexChanged, AddressOf ListView1_SelectedIndexChanged
        AddHandler btnOk.Click, AddressOf btnOk_Click
        AddHandler ListView1.DoubleClick, AddressOf btnOk_Click
        AddHandler dlgSave.FileOk, AddressOf dlgSave_FileOk
    End Sub


    Private Sub rbCurrentTable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rbAllTables.Select()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    '==========================================================================
    'Процедура ListView1_KeyDown
    'Призначення :  Відслідковуємо натиснення клавіш у формі при натисненій клавіші (Ентер)та (Ескейп)
    '               Виконуємо що Enter - OK; a Escape - Cancel в залежності від натиснутої клавіши
    'Вхідні змінні : 
    '           - sender, EventArgs   : події натиснення клавіш у формі
    '==========================================================================

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnOk.PerformClick()
        ElseIf e.KeyCode = Keys.Escape Then
            btnCancel.PerformClick()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        btnOk.Enabled = ListView1.SelectedItems.Count > 0
        ' Only the Excel export can write the grid's current table alone.
        GroupBox1.Enabled = btnOk.Enabled AndAlso ListView1.SelectedItems(0).Tag = "xls"
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim RH As New HelpSystem
        RH.Activate("ConvertXML")
    End Sub

    ''' <summary>
    ''' Asks where the chosen format goes: the Access version and then the file, the SQL Server
    ''' connection, or the file of any other format. dlgSave_FileOk writes it.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim FileExt As String = ListView1.SelectedItems(0).Tag
        Select Case FileExt
            Case "sql"
                Dim sConnection As String = InputBox("OLE DB connection string of the SQL Server database:", Glob.MsgTitle, "Provider=SQLOLEDB;Data Source=(local);Integrated Security=SSPI;Initial Catalog=" & DBDataSet.DataSetName)
                If sConnection = "" Then Exit Sub
                Glob.nDatabaseType = 1
                ExportToDatabase(sConnection)
                Me.Close()
                Exit Sub
            Case "mdb"
                Dim frm As New frmAccessFormats
                frm.ShowDialog()
                If Not frm.Result Then Exit Sub
                AccessFormat = frm.format
        End Select
        dlgSave.Filter = ListView1.SelectedItems(0).Text & " (*." & FileExt & ")|*." & FileExt
        dlgSave.DefaultExt = FileExt
        dlgSave.FileName = IO.Path.GetFileNameWithoutExtension(DBDataSet.DataSetName) & "." & FileExt
        If dlgSave.ShowDialog() = DialogResult.OK Then Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the data set in the chosen format to the file the user picked. The text formats
    ''' are prepared in TempFile.txt, which is then copied, set on PDF pages or packed as a Word
    ''' document.
    ''' </summary>
    Private Sub dlgSave_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim ext As String = Mid(ListView1.SelectedItems(0).Tag, 1, 3)
        btnOk.Enabled = False
        Try
            Select Case ext
                Case "xls"
                    WriteExcelFile(rbAllTables.Checked)
                Case "mdb"
                    ' Access 95 and 97 files are Jet 3 databases (engine type 4), 2000 and 2003
                    ' files Jet 4 ones (engine type 5).
                    Dim sConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dlgSave.FileName
                    If IO.File.Exists(dlgSave.FileName) Then Kill(dlgSave.FileName)
                    CreateObject("ADOX.Catalog").Create(sConnection & ";Jet OLEDB:Engine Type=" & IIf(AccessFormat = "95" Or AccessFormat = "97", "4", "5"))
                    Glob.nDatabaseType = 0
                    ExportToDatabase(sConnection)
                Case Else
                    Dim TempPath As String = PrepareTextFile(ext)
                    If TempPath = "" Then
                        MessageBox.Show("The data could not be prepared in " & Mypath & ".", Glob.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Cancel = True
                    ElseIf ext = "pdf" Then
                        WritePdfFile(TempPath)
                    ElseIf ext = "doc" Then
                        WriteWordFile(TempPath)
                    Else
                        IO.File.Copy(TempPath, dlgSave.FileName, True)
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, Glob.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End Try
        btnOk.Enabled = True
    End Sub

    ''' <summary>
    ''' Creates and fills each root table in the database behind the connection;
    ''' ExportChildTables then adds their descendants. The first hidden column of a root table is
    ''' its key.
    ''' </summary>
    Private Sub ExportToDatabase(ByVal sConnection As String)
        Dim dbConn As New OleDb.OleDbConnection(sConnection)
        Try
            dbConn.Open()
            For Each dt As DataTable In DBDataSet.Tables
                If dt.ParentRelations.Count = 0 Then
                    Dim sCT As String = "Create table " + ValidDbName(dt.TableName, True) + "_ ("
                    Dim sCS As String = "Insert into " + ValidDbName(dt.TableName, True) + "_ ("
                    Dim sValues As String = ""
                    Dim bKey As Boolean = False
                    For Each dc As DataColumn In dt.Columns
                        Dim sCulName As String = ValidDbName(dc.ColumnName, False) + "_"
                        Dim sCulType As String
                        Dim lDataType As Integer = GlobF.ColumnDataType(Mid(dc.DataType.ToString, 8))
                        If lDataType < 2 Then sCulType = IIf(Glob.nDatabaseType = 0, "Memo", "varchar(255)") Else If lDataType = 2 Then sCulType = "DateTime" Else If lDataType = 5 Then sCulType = IIf(Glob.nDatabaseType = 0, "Logical", "numeric") Else sCulType = IIf(Glob.nDatabaseType = 0, "Double", "numeric")
                        sCT += sCulName + " " + sCulType + IIf(dc.ColumnMapping = MappingType.Hidden And Not bKey, " CONSTRAINT " + ValidDbName(dt.TableName, True) + "_" + sCulName + " PRIMARY KEY", "") + ", "
                        bKey = bKey Or dc.ColumnMapping = MappingType.Hidden
                        sCS += sCulName + ", "
                        sValues += "?,"
                    Next
                    Dim DbCommand As New OleDb.OleDbCommand(Mid(sCT, 1, Len(sCT) - 2) + ")", dbConn)
                    DbCommand.ExecuteNonQuery()
                    sCS = Mid(sCS, 1, Len(sCS) - 2) + ") values (" + Mid(sValues, 1, Len(sValues) - 1) + ")"
                    ' As in ExportChildTables, the demo edition replaces the text of every second row.
                    Dim i As Integer = 1
                    For Each DRt As DataRow In dt.Rows
                        DbCommand = New OleDb.OleDbCommand(sCS, dbConn)
                        For Each dc As DataColumn In dt.Columns
                            Dim oValue As Object = IIf(DRt(dc).ToString = String.Empty, DBNull.Value, DRt(dc))
                            If Glob.bIsDemoVersion And i Mod 2 = 0 And GlobF.ColumnDataType(Mid(dc.DataType.ToString, 8)) < 2 Then oValue = "DEMO Version"
                            DbCommand.Parameters.AddWithValue("@p" & DbCommand.Parameters.Count, oValue)
                        Next
                        DbCommand.ExecuteNonQuery()
                        i = i + 1
                    Next
                    ExportChildTables(dt, dbConn)
                End If
            Next
            dbConn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Glob.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Packs the prepared WordprocessingML paragraphs as the smallest document Word opens: the
    ''' content types, the package relationship and the document part.
    ''' </summary>
    Private Sub WriteWordFile(ByVal TempPath As String)
        Dim W As String = "http://schemas.openxmlformats.org/"
        Dim Parts() As String = { _
            "[Content_Types].xml", "<Types xmlns=""" & W & "package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/></Types>", _
            "_rels/.rels", "<Relationships xmlns=""" & W & "package/2006/relationships""><Relationship Id=""rId1"" Type=""" & W & "officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/></Relationships>", _
            "word/document.xml", "<w:document xmlns:w=""" & W & "wordprocessingml/2006/main""><w:body><w:p>" & IO.File.ReadAllText(TempPath) & "</w:p></w:body></w:document>"}
        Using zip As New IO.Compression.ZipArchive(New IO.FileStream(dlgSave.FileName, IO.FileMode.Create), IO.Compression.ZipArchiveMode.Create)
            For i As Integer = 0 To Parts.Length - 1 Step 2
                Using sw As New IO.StreamWriter(zip.CreateEntry(Parts(i)).Open())
                    sw.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & Parts(i + 1))
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Sets the prepared tab-separated lines on PDF pages: the cells of a line at even steps
    ''' across the page, the title on top of each page, a new page when its lines are used up.
    ''' </summary>
    Private Sub WritePdfFile(ByVal TempPath As String)
        Dim us As UserSettings
        us.font = pdfFont.Helvetica
        us.fontSize = 9
        us.FirstRowIsHeaders = Glob.ShowConvertFields And Glob.ShowConvertFieldsFirstRow
        us.HeadersFont = pdfFont.Helvetica_Bold
        us.Title = IO.Path.GetFileNameWithoutExtension(DBDataSet.DataSetName)
        us.TitleFont = pdfFont.Helvetica_Bold
        us.TitleFontSize = 12
        us.pageMarginLeft = 40 : us.pageMarginRight = 40 : us.pageMarginTop = 40
        us.pageWidth = 595 : us.pageHeight = 842 : us.pageLinesCount = 60
        us.docTitle = us.Title
        us.author = Glob.MsgTitle
        ' Where none of the named fonts is installed, the fonts that come with the package serve.
        If PdfSharp.Fonts.GlobalFontSettings.FallbackFontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FallbackFontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
        Dim doc As New PdfSharp.Pdf.PdfDocument()
        doc.Info.Title = us.docTitle
        doc.Info.Author = us.author
        Dim Lines() As String = IO.File.ReadAllLines(TempPath)
        Dim nCols As Integer = 1
        For Each sLine As String In Lines
            nCols = Math.Max(nCols, Split(sLine, vbTab).Length)
        Next
        Dim ColWidth As Double = (us.pageWidth - us.pageMarginLeft - us.pageMarginRight) / nCols
        Dim gfx As PdfSharp.Drawing.XGraphics = Nothing
        Dim y As Double
        For i As Integer = 0 To Lines.Length - 1
            If i Mod us.pageLinesCount = 0 Then
                Dim page As PdfSharp.Pdf.PdfPage = doc.AddPage()
                page.Width = PdfSharp.Drawing.XUnit.FromPoint(us.pageWidth)
                page.Height = PdfSharp.Drawing.XUnit.FromPoint(us.pageHeight)
                gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                gfx.DrawString(us.Title, PdfXFont(us.TitleFont, us.TitleFontSize), PdfSharp.Drawing.XBrushes.Black, us.pageMarginLeft, us.pageMarginTop)
                y = us.pageMarginTop + us.TitleFontSize * 2
            End If
            Dim Cells() As String = Split(Lines(i), vbTab)
            Dim fnt As PdfSharp.Drawing.XFont = PdfXFont(IIf(i = 0 And us.FirstRowIsHeaders, us.HeadersFont, us.font), us.fontSize)
            For c As Integer = 0 To Cells.Length - 1
                If Cells(c) <> "" Then gfx.DrawString(Cells(c), fnt, PdfSharp.Drawing.XBrushes.Black, us.pageMarginLeft + c * ColWidth, y)
            Next
            y += us.fontSize * 1.4
        Next
        If doc.PageCount = 0 Then doc.AddPage()
        doc.Save(dlgSave.FileName)
    End Sub

    ''' <summary>A standard PDF font as the nearest family and style among the fonts on hand.</summary>
    Private Function PdfXFont(ByVal f As pdfFont, ByVal nSize As Integer) As PdfSharp.Drawing.XFont
        Dim sName As String = f.ToString
        Dim nStyle As PdfSharp.Drawing.XFontStyleEx = IIf(InStr(sName, "Bold") > 0, PdfSharp.Drawing.XFontStyleEx.Bold, 0) Or IIf(InStr(sName, "Oblique") + InStr(sName, "Italic") > 0, PdfSharp.Drawing.XFontStyleEx.Italic, 0)
        Return New PdfSharp.Drawing.XFont(IIf(sName.StartsWith("Courier"), "Courier New", IIf(sName.StartsWith("Times"), "Times New Roman", "Arial")), nSize, nStyle)
    End Function

    ''' <summary>A value as it may stand between JSON quotes; the other control characters as \u00XX.</summary>
    Private Function JsonText(ByVal v As String) As String
        v = Replace(Replace(Replace(Replace(Replace(v, "\", "\\"), """", "\"""), vbCr, "\r"), vbLf, "\n"), vbTab, "\t")
        For c As Integer = 0 To 31
            v = Replace(v, ChrW(c), "\u" & Hex(c).PadLeft(4, "0"c))
        Next
        Return v
    End Function

    '==========================================================================
    'Процедура WriteChildRows
    'Призначення :  Запис у файл рядків усіх вкладених таблиць рядка RW
    'Вхідні змінні : 
    '           - dtParent, RW : поточна таблиця і рядок
    '           - s           : файл, у який пишемо
    '           - nLevel      : рівень вкладеності
    '           - Type        : формат тексту (txt, pdf, csv, htm, doc, jso)
    '==========================================================================
    Private Sub WriteChildRows(ByVal dtParent As DataTable, ByVal RW As DataRow, ByVal s As System.IO.StreamWriter, ByVal nLevel As Integer, ByVal Type As String)

        Dim Indent As String = ""                   'відступ відповідно до рівня вкладеності
        Dim nRel As Integer = 0
        For CN As Integer = 1 To nLevel
            Select Case Type
                Case "txt", "pdf"
                    Indent = Indent + ControlChars.Tab
                Case "csv"
                    Indent = Indent + ","
                Case "htm"
                    Indent = Indent + IIf(HTMLtype = 1, "<div class=""divCell""></div>", "<TD></TD>")
                Case "doc"
                    Indent = Indent + "<w:r><w:tab /></w:r>"
                Case "jso"
                    Indent = Indent + "    "
            End Select
        Next

        For Each Rl As DataRelation In dtParent.ChildRelations
            Dim Rows() As DataRow = RW.GetChildRows(Rl)
            nRel += 1
            If Type = "jso" Then s.WriteLine(Indent + "  """ + JsonText(Rl.ChildTable.TableName) + """: [")
            ' Row 0 is the heading of the relation's rows, written when each table has its own.
            Dim bField As Boolean = Glob.ShowConvertFields And Not Glob.ShowConvertFieldsFirstRow And Rows.Length > 0 And Type <> "jso"
            For nRow As Integer = IIf(bField, 0, 1) To Rows.Length
                Dim drw As DataRow = Rows(Math.Max(nRow - 1, 0))
                Dim bStarted As Boolean = False         'ознака, щоб не ставити зайвий відступ
                If Type = "jso" Then s.Write(Indent + "    {")
                For ColCount As Integer = 0 To drw.ItemArray.Length - 1
                    If drw.Table.Columns(ColCount).ColumnMapping <> MappingType.Hidden Then
                        Dim v As String = IIf(nRow = 0, drw.Table.Columns(ColCount).ColumnName, drw(ColCount).ToString)
                        If Not bStarted And Type <> "jso" Then
                            s.Write(IIf(Type = "htm", IIf(HTMLtype = 1, "<div class=""divRow"">", "<TR>"), "") + Indent)
                        End If

                        Select Case Type
                            Case "txt", "pdf"
                                s.Write(IIf(bStarted, ControlChars.Tab, "") + v)
                            Case "csv"
                                s.Write(IIf(bStarted, ",", "") + Replace(v, ",", "."))
                            Case "htm"
                                v = Replace(Replace(Replace(v, ">", "|"), "<", "|"), """", "&quot;")
                                If nRow = 0 Then v = "<B>" + v + "</B>"
                                s.Write(IIf(HTMLtype = 1, "<div class=""divCell"">" + v + "</div>", "<TD>" + v + "</TD>"))
                            Case "doc"
                                s.Write("<w:r>" + IIf(nRow = 0, "<w:rPr><w:b /></w:rPr>", "") + IIf(bStarted, "<w:tab />", "") + "<w:t>" + Security.SecurityElement.Escape(v) + "</w:t></w:r>")
                            Case "jso"
                                s.Write(IIf(bStarted, ", ", "") + """" + JsonText(drw.Table.Columns(ColCount).ColumnName) + """: """ + JsonText(v.Trim()) + """")
                        End Select
                        bStarted = True
                    End If
                Next
                If Type = "jso" Then
                    ' A row whose table has children holds their arrays after its own values.
                    If Rl.ChildTable.ChildRelations.Count > 0 Then
                        s.WriteLine(IIf(bStarted, ",", ""))
                        WriteChildRows(Rl.ChildTable, drw, s, nLevel + 1, Type)
                        s.Write(Indent + "    ")
                    End If
                    s.WriteLine("}" + IIf(nRow < Rows.Length, ",", ""))
                Else
                    If bStarted Then
                        s.WriteLine(IIf(Type = "htm", IIf(HTMLtype = 1, "</div>", "</TR>"), IIf(Type = "doc", "</w:p><w:p w:rsidR='00B1463D' w:rsidRDefault='00B1463D'>", "")))
                    End If
                    If nRow > 0 Then WriteChildRows(Rl.ChildTable, drw, s, nLevel + 1, Type)
                End If
            Next
            If Type = "jso" Then s.WriteLine(Indent + "  ]" + IIf(nRel < dtParent.ChildRelations.Count, ",", ""))
        Next

    End Sub

    '==========================================================================
    'Функція ValidDbName
    'Призначення :  Формуємо назву таблиці бази без недопустимих символів
    'Вхідні змінні : 
    '           - ST, String   : Назва таблиці MDB
    '           - Rec, Boolean : призначення для рядків
    'Вихідні змінні : перетворена назва таблиці
    '==========================================================================
    Private Function ValidDbName(ByVal ST As String, Optional ByVal Rec As Boolean = False) As String
        ValidDbName = ""
        Dim StrIn As String, StrOut As String                                       'Назва поля, символ
        Dim CharCount As Integer, ASCII_Ti As Integer                               'Лічильник символів, код символа
        ST = Microsoft.VisualBasic.Mid(Microsoft.VisualBasic.Trim(ST), 1, 63)       'Видаляємо з поля пусті символи на початку та вкінці поля й обрізаємо назву до 63 символів
        For CharCount = 1 To Microsoft.VisualBasic.Len(ST)                          'Проходимо по всіх символах рядка
            StrIn = Microsoft.VisualBasic.Mid(ST, CharCount, 1)                     'Вибираємо поточний символ
            If StrIn = "$" Or StrIn = "#" Or StrIn = "." Or StrIn = "," Then        'Якщо він повинен бути вилучений, то
                StrIn = ""                                                          'обнуляємо його
            Else                                                                    'інакше
                ASCII_Ti = Asc(StrIn)                                               'отримуємо його ASCII id
                If Not ((ASCII_Ti >= 48 And ASCII_Ti <= 57) Or (ASCII_Ti >= 65 And ASCII_Ti <= 90) Or (ASCII_Ti >= 97 And ASCII_Ti <= 122)) Then
                    StrIn = "_"                                                         'то його код переводимо в "_"
                End If
            End If
            ValidDbName = ValidDbName & StrIn                             'Формуємо назву поля проходячи по всіх символах рядка
        Next
        StrOut = Microsoft.VisualBasic.Mid(ValidDbName, 1, 63)      'Обрізаємо назву до 63-х символів
        ValidDbName = StrOut                                                                           'Повертаємо сформовану назву
    End Function

#Region "Init DataTable & array Columns by final database"

    '==========================================================================
    'Процедура Reconstruct_structure
    'Призначення :  Заповнення масиву TnList() назвами полів таблиць
    '==========================================================================
    Private Sub Reconstruct_structure()

        Dim TnCount As Integer = 0                                                  'Кількість таблиць
        Dim RelCount As Integer                                                     'Кількість полів таблиці

        Try
            For Each DT As DataTable In DBDataSet.Tables                            'Проходимо по всіх таблицях бази даних
                If DT.ParentRelations.Count = 0 Then                                'Якщо таблиця є основною, то
                    RelCount = 0
                    For Each dbCol As DataColumn In DT.Columns                      'Проходимо по всіх полях таблиці та
                        If dbCol.ColumnMapping <> MappingType.Hidden Then
                            TnList(TnCount, RelCount) = dbCol.ColumnName             'Якщо не вкладена таблиця, вставляємо назву поля в масив
                            RelCount = RelCount + 1                                   'Збільшуємо кількість полів
                        End If
                    Next
                    TrLine(TnCount) = Find_TnColumn(DT, RelCount, TnCount)          'Додаємо поля вкладених таблиць
                    TnCount = TnCount + 1
                End If
            Next

        Catch myException As Exception
        End Try

    End Sub

    '==========================================================================
    'Функція Find_TnColumn
    'Призначення :  Заповнення масиву TnList() назвами полів вкладених таблиць
    'Вихідні змінні : кількість полів таблиці разом з вкладеними
    '==========================================================================
    Private Function Find_TnColumn(ByVal dtCurr As DataTable, ByVal ColCount As Integer, ByVal TnCount As Integer) As Integer
        Dim dbRelation As DataRelation

        Try
            For Each dbRelation In dtCurr.ChildRelations
                For Each DC As DataColumn In dbRelation.ChildTable.Columns
                    If DC.ColumnMapping <> MappingType.Hidden Then
                        TnList(TnCount, ColCount) = DC.ColumnName
                        ColCount = ColCount + 1
                    End If
                Next
                ColCount = Find_TnColumn(dbRelation.ChildTable, ColCount, TnCount)
            Next
            Find_TnColumn = ColCount
        Catch myException As Exception
        End Try
    End Function

#End Region

End Class

''' <summary>The texts the Excel export puts before the program's name and the year.</summary>
Public NotInheritable Class AppStrings
    Public Const ExcelHeader As String = "Created with "
    Public Const ExcelFooter As String = "Created in "
End Class
End Namespace
