Imports System.Data.SqlClient

Namespace FenlaRen
Public Class frmConvert

    Public DBDataSet As DataSet                                                     'Вихідна база даних
    Public DBView As DataView                                                       'Вихідні дані
    Dim TnList(,) As String                                                         'Масив назв полів таблиць бази даних (без вкладених таблиць)
    Dim TrLine() As Object                                                          'Кількість полів кожної основної таблиці
    Dim G As GlobFunctions

    Public Sub New()
        InitializeComponent()
        AddHandler btnHelp.Click, AddressOf btnHelp_Click
        AddHandler ListView1.SelectedIndexChanged, AddressOf ListView1_SelectedIndexChanged
        AddHandler btnOk.Click, AddressOf btnOk_Click
        AddHandler ListView1.DoubleClick, AddressOf btnOk_Click
        AddHandler dlgSave.FileOk, AddressOf dlgSave_FileOk
    End Sub

#Region "Конвертация в SQL"

    '==========================================================================
    'Процедура Convert_To_SQL
    'Призначення :  Конвертація бази даних у формат SQL
    '==========================================================================
    Private Sub Convert_To_SQL(ByVal dtCurr As DataTable, ByVal Cnn As System.Data.OleDb.OleDbConnection)

        Dim Cmd As System.Data.OleDb.OleDbCommand, dbCol As DataColumn            'Команда SQL, Колонка бази
        Dim FieldCaption As String, FT As String                                    'Поля таблиці
        Dim SqlF As String, SqlV As String, BS As String                            'Частини SQL-виразу

        Try
            For Each Rl As DataRelation In dtCurr.ChildRelations                        'Проходимо по всих вкладених зв'язках
                With Rl.ChildTable                                                      'Вибираємо таблицю-нашадок
                    SqlF = LANG.CreateTable & ProcessTableName(.TableName, True) & "_ ("    'Починаємо будувати SQL-вираз для створення таблиці
                    SqlV = LANG.InsertInto & ProcessTableName(.TableName, True) & "_ ("     'Починаємо будувати SQL-вираз для вставки значень

                    For Each dbCol In .Columns                                          'Проходимо по всіх полях вложених таблиць

                        FieldCaption = ProcessTableName(dbCol.ColumnName, False) & "_"     'Даємо полю назву Таблиця_Поле
                        Select Case G.ColumnDataType(Mid(dbCol.DataType.ToString, 8))
                            Case Is < 2
                                FT = LANG.DataTypeText
                            Case 2
                                FT = LANG.DataTypeNumeric
                            Case 5
                                FT = LANG.DataTypeLogic
                            Case Else
                                FT = LANG.DataTypeDateTime
                        End Select

                        SqlV = SqlV & FieldCaption & " " & FT & _
                        Iif((dbCol.ColumnMapping = MappingType.Hidden) And dbCol.ColumnName <> Rl.ChildColumns(0).ColumnName, ", " & LANG.AddKey & ProcessTableName(.TableName, True) & "_" & FieldCaption & ")", "") & ", "

                        SqlF = SqlF & FieldCaption & ", "
                    Next
                    SqlV = Microsoft.VisualBasic.Mid(SqlV, 1, Microsoft.VisualBasic.Len(SqlV) - 2) & ")"
                    SqlF = Microsoft.VisualBasic.Mid(SqlF, 1, Microsoft.VisualBasic.Len(SqlF) - 2) & LANG.BraceClose

                    Try
                        Cmd = New System.Data.OleDb.OleDbCommand(SqlV, Cnn)                     'Формуємо команду
                        Cmd.ExecuteNonQuery()                                                   'Виконуємо команду
                        Cmd.Cancel()                                                            'Відміняємо команду
                    Catch objError As System.Data.OleDb.OleDbException
                        Try
                            SqlF = LANG.AlterTable & ProcessTableName(.TableName, True) & "_ ("
                            SqlV = LANG.AlterTable & ProcessTableName(.TableName, True) & "_ ("

                            For Each dbCol In .Columns                                          'Проходимо по всіх полях вложених таблиць до створенної

                                FieldCaption = ProcessTableName(dbCol.ColumnName, False) & "_"     'Даємо полю назву Таблиця_Поле
                                Select Case G.ColumnDataType(Mid(dbCol.DataType.ToString, 8))
                                    Case Is < 2
                                        FT = LANG.AddColumnText
                                    Case 2
                                        FT = LANG.AddColumnNumeric
                                    Case 5
                                        FT = LANG.AddColumnLogic
                                    Case Else
                                        FT = LANG.AddColumnDateTime
                                End Select
                                SqlV = SqlV & FieldCaption & " " & FT & _
                                Iif((dbCol.ColumnMapping = MappingType.Hidden) And dbCol.ColumnName <> Rl.ChildColumns(0).ColumnName, ", " & LANG.AddKey & ProcessTableName(.TableName, True) & "_" & FieldCaption & ")", "") & ", "
                                SqlF = SqlF & FieldCaption & ", "
                            Next

                            SqlV = Microsoft.VisualBasic.Mid(SqlV, 1, Microsoft.VisualBasic.Len(SqlV) - 2) & ")"
                            SqlF = Microsoft.VisualBasic.Mid(SqlF, 1, Microsoft.VisualBasic.Len(SqlF) - 2) & LANG.End1

                            Cmd = New System.Data.OleDb.OleDbCommand(SqlV, Cnn)
                            Cmd.ExecuteNonQuery()
                            Cmd.Cancel()
                        Catch myException As Exception
                            MessageBox.Show(LANG.ErrText, LANG.Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Cnn.Close()
                            Me.btnOk.Enabled = True
                            Exit Sub
                        End Try
                    End Try

                    SqlV = LANG.AlterTable & ProcessTableName(.TableName, True) & "_ " & LANG.Add & Rl.RelationName & _
                           LANG.ForeighnKey & Rl.ChildColumns(0).ColumnName & LANG.References & ProcessTableName(Rl.ParentTable.TableName, True) & "_ (" & Rl.ParentColumns(0).ColumnName & "_)"

                    Try
                        Cmd = New System.Data.OleDb.OleDbCommand(SqlV, Cnn)
                        Cmd.ExecuteNonQuery()
                        Cmd.Cancel()
                    Catch myException As Exception
                        Cnn.Close()
                        Me.btnOk.Enabled = True
                        Exit Sub
                    End Try

                    For Each dr As DataRow In .Rows
                        BS = SqlF
                        Cmd = New System.Data.OleDb.OleDbCommand(String.Empty, Cnn)
                        For Each dbCol In .Columns
                            Dim CellValue As Object
                            Select Case G.ColumnDataType(Mid(dbCol.DataType.ToString, 8))
                                Case Is < 2
                                    If dr(dbCol).ToString = String.Empty Then
                                        CellValue = String.Empty
                                    Else
                                        CellValue = Replace(dr(dbCol).ToString, "'", " ")
                                    End If
                                Case Else
                                    If dr(dbCol).ToString = String.Empty Then
                                        CellValue = DBNull.Value
                                    Else
                                        CellValue = dr(dbCol)
                                    End If
                            End Select
                            Cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@p" & Cmd.Parameters.Count.ToString, CellValue))
                            BS = BS & "?,"
                        Next

                        BS = Microsoft.VisualBasic.Mid(BS, 1, Microsoft.VisualBasic.Len(BS) - 1) & ")"

                        Try
                            Cmd.CommandText = BS
                            Cmd.ExecuteNonQuery()
                            Cmd.Cancel()
                        Catch myException As Exception
                        End Try
                    Next
                    Convert_To_SQL(Rl.ChildTable, Cnn)

                End With
            Next
        Catch myException As Exception
        End Try
    End Sub

#End Region

#Region "Размещение в таблицах"

    '==========================================================================
    'Процедура Rozmischaemo
    'Призначення :  Розміщення полів основних таблиць бази у клітинках файла Excel
    'Вхідні змінні : T - файл Excel
    '==========================================================================
    Private Sub Rozmischaemo(ByVal T As ExcelWriter.ExcelFile)

        Dim CellFormat As Long                                                      'Формат клітинки
        Try
            With T
                Dim Count As Integer = 0

                For Each DT As DataTable In DBDataSet.Tables
                    If DT.ParentRelations.Count = 0 Then                            'Якщо таблиця є основною

                        For I As Integer = 0 To TrLine(Count) - 1                   'Записуємо назви полів у перший рядок
                            .WriteValue(ExcelWriter.ExcelFile.ValueTypes.Text, ExcelWriter.ExcelFile.CellFont.Font1, ExcelWriter.ExcelFile.CellAlignment.GeneralAlign, ExcelWriter.ExcelFile.CellHiddenLocked.Normal, 1, I + 1, TnList(Count, I), CellFormat)
                        Next

                        Dim RowCount As Integer = 2
                        Dim ColCount As Integer
                        Dim VT As ExcelWriter.ExcelFile.ValueTypes                  'Тип значення клітинки
                        For Each DR As DataRow In DT.Rows                           'проходимо по всіх рядках таблиці
                            ColCount = 1                                            'починаємо з першого стовпця

                            For Each DC As DataColumn In DT.Columns                 'проходимо по всіх стовпцях таблиці
                                If DC.ColumnMapping <> MappingType.Hidden Then      'якщо не вкладена таблиця
                                    If IsNumeric(Trim(DR(DC).ToString)) Then
                                        VT = ExcelWriter.ExcelFile.ValueTypes.Number
                                    Else
                                        VT = ExcelWriter.ExcelFile.ValueTypes.Text
                                    End If
                                    .WriteValue(VT, ExcelWriter.ExcelFile.CellFont.Font0, ExcelWriter.ExcelFile.CellAlignment.GeneralAlign, ExcelWriter.ExcelFile.CellHiddenLocked.Normal, RowCount, ColCount, DR(DC).ToString, CellFormat)
                                    ColCount = ColCount + 1                         'збільшуємо кількість стовбців
                                End If
                            Next

                            RowCount = RowCount + 1                                 'збільшуємо кількість рядків
                            RowCount = Rozmischaemo_NextRow(DT, DR, T, RowCount, 1)
                        Next
                        Count = Count + 1
                    End If

                Next
            End With
        Catch myException As Exception
        End Try

    End Sub

    '==========================================================================
    'Функція Rozmischaemo_NextRow
    'Призначення :  Розміщення полів у клітинках файла Excel для всіх вкладених таблиць
    'Вхідні змінні : DT - таблиця бази
    '                DR - рядок таблиці
    '                T - файл Excel
    '                RowCount - поточний рядок файла
    '                Step2 - стовпець, з якого починаються поля вкладеної таблиці
    'Вихідні змінні : наступний рядок файла
    '==========================================================================
    Private Function Rozmischaemo_NextRow(ByVal DT As DataTable, ByVal DR As DataRow, ByVal T As ExcelWriter.ExcelFile, ByVal RowCount As Integer, ByVal Step2 As Integer) As Integer

        Dim CellFormat As Long                                                                      'Формат клітинки
        Try
            With T
                Dim dbRelation2 As DataRelation
                For Each dbRelation2 In DT.ChildRelations                                           'Вибираємо елемент бази даних
                    Dim Fields() As DataRow
                    Fields = DR.GetChildRows(dbRelation2)                                           'Вибираємо всі вкладені таблиці

                    For Each drw As DataRow In Fields                                               'Проходимо по всіх записах таблиці
                        Dim ColCount As Integer = Step2                                             'Лічильник стовпців
                        Dim VT As ExcelWriter.ExcelFile.ValueTypes                                  'Тип значення клітинки
                        For J As Integer = 0 To drw.ItemArray.Length - 1                            'Проходимо по всіх стовпцях таблиці
                            If drw.Table.Columns(J).ColumnMapping <> MappingType.Hidden Then        'Якщо не вкладена таблиця
                                If IsNumeric(Trim(drw(J).ToString)) Then
                                    VT = ExcelWriter.ExcelFile.ValueTypes.Number
                                Else
                                    VT = ExcelWriter.ExcelFile.ValueTypes.Text
                                End If
                                .WriteValue(VT, ExcelWriter.ExcelFile.CellFont.Font0, ExcelWriter.ExcelFile.CellAlignment.GeneralAlign, ExcelWriter.ExcelFile.CellHiddenLocked.Normal, RowCount, ColCount, drw(J).ToString, CellFormat)
                                ColCount = ColCount + 1
                            End If
                        Next
                        RowCount = RowCount + 1                                                     'Переходимо на наступний рядок

                        RowCount = Rozmischaemo_NextRow(dbRelation2.ChildTable, drw, T, RowCount, Step2 + 1)
                    Next
                Next
            End With
            Rozmischaemo_NextRow = RowCount
        Catch myException As Exception
        End Try

    End Function

#End Region


    Private Sub rb2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rb1.Select()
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

    '==========================================================================
    'Функція Convert_To_Text
    'Призначення :  Формування тексту з записів усіх вкладених таблиць
    'Вхідні змінні : 
    '           - dbCol, RW   : поточна таблиця і рядок
    '           - s           : вже сформований текст
    '           - ValueCount  : рівень вкладеності
    '           - Type        : формат тексту (txt, csv, htm)
    'Вихідні змінні : сформований текст
    '==========================================================================
    Private Function Convert_To_Text(ByVal dbCol As DataTable, ByVal RW As DataRow, ByVal s As String, ByVal ValueCount As Integer, ByVal Type As String) As String

        Dim Indent As String                        'відступ відповідно до рівня вкладеності
        Try
            For CN As Integer = 1 To ValueCount
                Select Case Type
                    Case "txt"
                        Indent = Indent + ControlChars.Tab
                    Case "csv"
                        Indent = Indent + ","
                    Case "htm"
                        Indent = Indent + vbCrLf
                End Select
            Next

            For Each Rl As DataRelation In dbCol.ChildRelations
                For Each drw As DataRow In RW.GetChildRows(Rl)
                    Dim Count As Boolean = False            'ознака, щоб не ставити зайвий відступ
                    For ColCount As Integer = 0 To drw.ItemArray.Length - 1
                        If drw.Table.Columns(ColCount).ColumnMapping <> MappingType.Hidden Then
                            If Not Count Then
                                If Type = "htm" Then
                                    s = s + "<tr>"
                                End If
                                s = s + Indent
                                Count = True
                            End If

                            Select Case Type
                                Case "txt"
                                    s = s + drw(ColCount).ToString & _
                                        IIf(ColCount = drw.ItemArray.Length - 1, "", ControlChars.Tab)
                                Case "csv"
                                    s = s + Replace(drw(ColCount).ToString, ",", ".") & _
                                        IIf(ColCount = drw.ItemArray.Length - 1, "", ",")
                                Case "htm"
                                    s = s & "<td>" & Replace(Replace(Replace(drw(ColCount).ToString, ">", "|"), "<", "|"), """", "''") & "</td>"
                            End Select
                        End If
                    Next
                    If Count Then
                        If Type = "htm" Then
                            s = s + "</tr>"
                        End If
                        s = s + vbCrLf
                    End If
                    s = Convert_To_Text(Rl.ChildTable, drw, s, ValueCount + 1, Type)
                Next
            Next
            Convert_To_Text = s
        Catch myException As Exception
            Convert_To_Text = ""
        End Try

    End Function

    '==========================================================================
    'Функція ProcessTableName
    'Призначення :  Формуємо назву таблиці бази без недопустимих символів
    'Вхідні змінні : 
    '           - ST, String   : Назва таблиці MDB
    '           - Rec, Boolean : призначення для рядків
    'Вихідні змінні : перетворена назва таблиці
    '==========================================================================
    Private Function ProcessTableName(ByVal ST As String, Optional ByVal Rec As Boolean = False) As String
        ProcessTableName = ""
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
            ProcessTableName = ProcessTableName & StrIn                             'Формуємо назву поля проходячи по всіх символах рядка
        Next
        StrOut = Iif(Rec, LANG.RecordNumeration, "") & Microsoft.VisualBasic.Mid(ProcessTableName, 1, 63)      'Обрізаємо назву до 63-х символів
        ProcessTableName = StrOut                                                                           'Повертаємо сформовану назву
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
End Namespace
