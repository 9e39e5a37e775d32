' Copies a bound DataGrid's visible content into positioned cells. The constructor reads the rows
' through the grid's CurrencyManager and builds a DataGridTableStyle of text-box columns. From
' that style it fills the Cells matrix, then the Headers array, then the colour fields. The order
' matters: TableStyle must exist before the cell loop reads its widths, and headers copy positions
' from row 0 of Cells. Cells are rectangles in one coordinate space, with columns side by side by
' width and rows stacked by height.
Namespace FenlaRen
Public Class Grid

    'Properties corresponding with those of a DataGrid
    Public Cells(,) As FenlaRen.Cell
    Public Headers() As FenlaRen.Header
    Private prvt_Font As Font
    Private prvt_HeaderFont As Font
    Public HeaderBackColor, HeaderForeColor, LineColor, _
           ForeColor, BackColor, CaptionBackColor, CaptionForeColor, _
           AlternatingBackColor As Color
    Public CaptionFont As Font
    Public CaptionText As String
    Private prvt_Rows, prvt_Columns As Integer
    Public BlackWhite As Boolean
    Private TableStyle As DataGridTableStyle

#Region "Default Properties"

    ''' <summary>
    ''' An out-of-range row or column gives Nothing on read, and a write outside the bounds is
    ''' dropped without error. With zero rows, every read is Nothing.
    ''' </summary>
    Default Public Property Item(ByVal RowNumber As Integer, ByVal ColumnNumber As Integer) As Cell
        Get
            If RowNumber >= 0 AndAlso ColumnNumber >= 0 AndAlso _
                RowNumber <= Cells.GetUpperBound(0) AndAlso ColumnNumber <= Cells.GetUpperBound(1) Then
                Item = Cells(RowNumber, ColumnNumber)
            Else : Item = Nothing
            End If
        End Get
        Set(ByVal Value As Cell)
            If RowNumber >= 0 AndAlso ColumnNumber >= 0 AndAlso _
                RowNumber <= Cells.GetUpperBound(0) AndAlso ColumnNumber <= Cells.GetUpperBound(1) Then
                Cells(RowNumber, ColumnNumber) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' There is no range check, so coordinates outside Cells raise the array's index exception.
    ''' </summary>
    Default Public WriteOnly Property Item(ByVal cell As FenlaRen.Cell) As Cell
        Set(ByVal Value As Cell)
            Cells(cell.RowNumber, cell.ColumnNumber) = Value
        End Set
    End Property

    ''' <summary>
    ''' Only indexes 0 to Columns - 1 are filled, so Item(Columns) returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Column As Integer) As Header
        Get
            Item = Headers(Column)
        End Get
    End Property

#End Region

    Public Property Font() As Font
        Get
            Return prvt_Font
        End Get
        Set(ByVal Value As Font)
            prvt_Font = Value
        End Set
    End Property

    Public Property HeaderFont() As Font
        Get
            Return prvt_HeaderFont
        End Get
        Set(ByVal Value As Font)
            prvt_HeaderFont = Value
        End Set
    End Property


    ''' <summary>
    ''' Takes the rows that the grid shows (with its filter and sort), makes a column style from the
    ''' shared grid settings, leaving the grid's own style as it is, and takes its colours; BlackWhite
    ''' prints in plain colours.
    ''' </summary>
    Public Sub New(ByVal DtGd As DataGrid, Optional ByVal BlackWhite As Boolean = False)
        Me.BlackWhite = BlackWhite
        Dim cm As CurrencyManager = CType(DtGd.BindingContext(DtGd.DataSource, DtGd.DataMember), CurrencyManager)
        ' The cast requires the bound list to be a DataView. Its Table supplies only the column
        ' definitions, while row values come through cm.List.
        Dim DtTbl As DataTable = CType(cm.List, DataView).Table
        ' This sets TableStyle, which the next line reads. If building the style throws, the
        ' exception is swallowed and TableStyle stays unset.
        fill_grid_table_style(DtGd, DtTbl)
        Dim Styles As GridColumnStylesCollection = TableStyle.GridColumnStyles
        prvt_Rows = cm.Count
        prvt_Columns = Styles.Count
        Font = DtGd.Font
        HeaderFont = DtGd.HeaderFont
        ' For example, 3 rows and 4 visible columns give Cells(2, 3), which is 12 cells. With no
        ' rows the first bound is -1 and the array is empty.
        ReDim Cells(prvt_Rows - 1, prvt_Columns - 1)
        ' The array has one more slot than there are columns.
        ReDim Headers(prvt_Columns)
        Dim r, c As Integer, x As Single
        For r = 0 To prvt_Rows - 1
            x = 0
            For c = 0 To prvt_Columns - 1
                With CType(Styles(c), DataGridTextBoxColumn)
                    ' For example, with widths 80 and 120 and height 24, cell (2, 1) gets x 80, y
                    ' 48 and size 120 by 24. The text is the row's value under the column's
                    ' MappingName.
                    Cells(r, c) = New Cell(r, c, Font, .Alignment, New RectangleF(x, r * .TextBox.Height, .TextBox.Width, .TextBox.Height), _
                        CType(cm.List(r), DataRowView)(.MappingName).ToString)
                    x += .TextBox.Width
                End With
            Next
        Next
        ' This must follow the cell loop, since header rectangles are copied from row 0 of Cells.
        fill_grid_headers(DtGd, DtTbl)
        applylayout(DtGd)
    End Sub

    Private Sub fill_grid_table_style(ByVal DtGd As DataGrid, ByVal DtTbl As DataTable)
        Dim Grphcs As System.Drawing.Graphics
        Dim GrdTblStyl As New DataGridTableStyle
        Dim clsGlbFnctns As GlobFunctions
        Dim i As Integer

        ' The graphics object only measures header text, and the Finally disposes it even when
        ' building the style fails.
        Grphcs = DtGd.CreateGraphics
        clsGlbFnctns = New GlobFunctions
        Try

            Try
                With GrdTblStyl
                    .MappingName = DtTbl.TableName
                    .BackColor = clsGlbFnctns.StringToColor(ICWSettings.gc_grid_back_color, False)
                    .ForeColor = clsGlbFnctns.StringToColor(ICWSettings.gc_grid_fore_color, False)
                    .GridLineColor = Color.MediumSlateBlue
                    .HeaderBackColor = clsGlbFnctns.StringToColor(ICWSettings.gc_header_back_color, False)
                    .HeaderForeColor = clsGlbFnctns.StringToColor(ICWSettings.gc_header_fore_color, False)
                    ' When alternating rows are off, AlternatingBackColor equals BackColor, and
                    ' applylayout uses that equality to tell whether striping is on.
                    If ICWSettings.gc_use_alt_row_color Then
                        .AlternatingBackColor = clsGlbFnctns.StringToColor(ICWSettings.gc_alt_row_color, False)
                    Else : .AlternatingBackColor = .BackColor
                    End If
                    .RowHeaderWidth = 10
                End With

                For i = 0 To DtTbl.Columns.Count - 1
                    ' Hidden columns get no style, so style indexes count only visible columns.
                    ' With table column 1 hidden, table column 2 becomes style 1 and takes the
                    ' width of grid column 1.
                    If DtTbl.Columns(i).ColumnMapping <> MappingType.Hidden Then
                        Dim txtclmnstyle As New DataGridTextBoxColumn
                        With txtclmnstyle
                            .HeaderText = DtTbl.Columns(i).ColumnName
                            .MappingName = DtTbl.Columns(i).ColumnName
                            ' This is the width of the on-screen column at the index this style
                            ' will take.
                            .TextBox.Width = DtGd.GetCellBounds(0, GrdTblStyl.GridColumnStyles.Count).Width
                            ' For example, a measured height of 13.6 becomes 14 through CInt, and
                            ' 14 + 10 gives 24.
                            .TextBox.Height = CInt(Grphcs.MeasureString(.HeaderText, DtGd.HeaderFont).Height) + 10
                        End With
                        GrdTblStyl.GridColumnStyles.Add(txtclmnstyle)
                    End If
                Next
                ' TableStyle is assigned only after every column is added, so a failure partway
                ' through leaves it unchanged.
                TableStyle = GrdTblStyl
            Catch ex As Exception

            End Try

        Finally
            Grphcs.Dispose()
        End Try
    End Sub

    Private Sub fill_grid_headers(ByVal DtGd As DataGrid, ByVal DtTbl As DataTable)
        Try
            Me.CaptionFont = DtGd.CaptionFont
            Me.CaptionText = DtGd.CaptionText

            If TableStyle.GridColumnStyles.Count > 0 Then
                Dim i As Integer
                ' Length - 2 equals Columns - 1, so the last slot stays empty. An exception stops
                ' the filling and leaves the remaining headers as Nothing.
                For i = 0 To Me.Headers.Length - 2  'fill header array

                    Dim CllTblStle As DataGridColumnStyle = _
                        TableStyle.GridColumnStyles.Item(i)
                    ' With at least one row, the header takes the first-row cell's position;
                    ' otherwise it is placed at the origin.
                    If Me.Cells.GetLength(0) > 0 Then  'cells available
                        ' The header gets a copy of the first-row cell's rectangle, so it starts
                        ' where row 0 starts.
                        Me.Headers(i) = New Header(i, DtGd.HeaderFont, _
                            CllTblStle.Alignment, New RectangleF(Me.Cells(0, i).Location.X, _
                            Me.Cells(0, i).Location.Y, Me.Cells(0, i).Location.Width, Me.Cells(0, i).Location.Height), _
                            CllTblStle.HeaderText)
                    Else
                        ' With no cells the size is the column style's, as the cells would take it.
                        Dim rctf As New RectangleF(0, 0, CType(CllTblStle, DataGridTextBoxColumn).TextBox.Width, CType(CllTblStle, DataGridTextBoxColumn).TextBox.Height)
                        Me.Headers(i) = New Header(i, DtGd.HeaderFont, CllTblStle.Alignment, rctf, CllTblStle.HeaderText)
                    End If

                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Requires the column style made above; this method has no error handling.
    ''' </summary>
    Private Sub applylayout(ByVal DtGd As DataGrid)

        If Me.BlackWhite Then
            Me.HeaderBackColor = Color.FloralWhite
            Me.HeaderForeColor = Color.Black
            Me.LineColor = Color.Gray
            Me.ForeColor = Color.Black
            Me.BackColor = Color.White
            Me.CaptionBackColor = Color.GhostWhite
            Me.CaptionForeColor = Color.Black

            ' Striping stays visible in black and white: alternate rows are white when the style
            ' has no striping, and light grey otherwise.
            If TableStyle.AlternatingBackColor.Equals(TableStyle.BackColor) Then
                Me.AlternatingBackColor = Color.White
            Else : Me.AlternatingBackColor = Color.LightGray
            End If

        Else
            Me.HeaderBackColor = TableStyle.HeaderBackColor
            Me.HeaderForeColor = TableStyle.HeaderForeColor
            Me.LineColor = TableStyle.GridLineColor
            Me.ForeColor = TableStyle.ForeColor
            Me.BackColor = TableStyle.BackColor
            ' Caption colours come from the DataGrid itself because the table style holds none.
            Me.CaptionBackColor = DtGd.CaptionBackColor
            Me.CaptionForeColor = DtGd.CaptionForeColor
            Me.AlternatingBackColor = TableStyle.AlternatingBackColor
        End If

    End Sub

    Public ReadOnly Property Rows() As Integer
        Get
            Return prvt_Rows
        End Get
    End Property
    Public ReadOnly Property Columns() As Integer
        Get
            Return prvt_Columns
        End Get
    End Property
End Class
End Namespace
