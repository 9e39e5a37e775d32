' Draws the rows of a Grid onto the pages of a PrintDocument as a table, one page per call to
' Print, with an optional title band and the column headers repeated at the top of each page.
' Print sets the start position, PrintHeader draws the title and headers and moves the position
' down, then PrintPage draws rows from _DrawingRow until the bottom margin is passed or the rows
' run out. These methods share the current drawing position and the row index, which carries over
' between pages and is reset through the document's BeginPrint event. In right-to-left mode every
' line starts at the right margin and cells run leftward.
Namespace FenlaRen
Public Class DataGridPrint

    Private _DataGrid As Grid
    Private _Document As System.Drawing.Printing.PrintDocument
    Private _RightToLeft As Boolean
    ''' <summary>
    ''' _DrawingPosX and _DrawingPosY are the pen position shared by PrintHeader and PrintPage: Y
    ''' grows by each drawn band, and X crosses one line of cells and then returns to the line
    ''' start.
    ''' </summary>
    Private _DrawingPosX As Single
    Private _DrawingPosY As Single
    ''' <summary>
    ''' Where the title, the header and each row start on the left when printing left to right.
    ''' </summary>
    Private _StartPosX As Single
    ''' <summary>
    ''' Index of the next row to print; each print job starts it again at 0.
    ''' </summary>
    Private _DrawingRow As Integer
    ''' <summary>
    ''' When set, PrintHeader draws a title band above the headers, using Title or, if Title is
    ''' empty, the grid's caption text.
    ''' </summary>
    Private _PrintTitle As Boolean
    Private _Title As String

    ''' <summary>
    ''' PrintPage increments this once per page; each print job starts it again at 0.
    ''' </summary>
    Public PageCounter As Integer

    ''' <summary>
    ''' Hooking BeginPrint restarts the row index and page count for every print job; without it a
    ''' second job would find _DrawingRow already past the last row and print no rows.
    ''' </summary>
    Public Sub New(ByVal Document As System.Drawing.Printing.PrintDocument, ByVal DataGrid As Grid, _
        Optional ByVal RightToLeft As Boolean = False)
        _Document = Document
        _DataGrid = DataGrid
        _RightToLeft = RightToLeft
        AddHandler _Document.BeginPrint, AddressOf Document_BeginPrint
    End Sub

    Private Sub Document_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        _DrawingRow = 0
        PageCounter = 0
    End Sub

#Region "Properties"

    Public Property PrintTitle() As Boolean
        Get
            Return _PrintTitle
        End Get
        Set(ByVal Value As Boolean)
            _PrintTitle = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Prints one page starting at X, Y instead of at the margins and returns True while rows
    ''' remain. X sets the left edge only when printing left to right, since right to left still
    ''' starts at the right margin. Afterwards the drawing position is set back to X and Y.
    ''' </summary>
    Public Function Print(ByVal g As System.Drawing.Graphics, ByRef X As Single, ByRef Y As Single) As Boolean
        _DrawingPosX = X
        _DrawingPosY = Y
        _StartPosX = X
        Call PrintHeader(g)
        Dim mHasNext As Boolean = PrintPage(g)
        _DrawingPosX = X
        _DrawingPosY = Y

        Return mHasNext

    End Function
    ''' <summary>
    ''' Prints one page from the document's default top-left margins and returns True while rows
    ''' remain for another page.
    ''' </summary>
    Public Function Print(ByVal g As System.Drawing.Graphics) As Boolean

        _DrawingPosX = _Document.DefaultPageSettings.Margins.Left
        _DrawingPosY = _Document.DefaultPageSettings.Margins.Top
        _StartPosX = _DrawingPosX

        Call PrintHeader(g)
        Return PrintPage(g)


    End Function

    ''' <summary>The paper's width as the page is turned: its height in landscape.</summary>
    Private ReadOnly Property PageWidth() As Single
        Get
            ' Paper sizes and margins are both in hundredths of an inch, so callers subtract
            ' margins from this value directly.
            Return IIf(_Document.DefaultPageSettings.Landscape, _Document.DefaultPageSettings.PaperSize.Height, _Document.DefaultPageSettings.PaperSize.Width)
        End Get
    End Property

    ''' <summary>The paper's height as the page is turned: its width in landscape.</summary>
    Private ReadOnly Property PageHeight() As Single
        Get
            Return IIf(_Document.DefaultPageSettings.Landscape, _Document.DefaultPageSettings.PaperSize.Width, _Document.DefaultPageSettings.PaperSize.Height)
        End Get
    End Property

    Private Sub PrintHeader(ByVal g As System.Drawing.Graphics)
        Try


            Dim i As Integer = 0

            Try

                If _PrintTitle Then
                    Dim TitleText As String

                    ' In VB a Title left as Nothing also equals an empty string, so both fall back
                    ' to the caption.
                    TitleText = IIf(_Title = "", _DataGrid.CaptionText, _Title)

                    Dim TitleFont As System.Drawing.Font = _DataGrid.CaptionFont

                    Dim width As Integer = 0


                    ' The band is as wide as all columns together; headers of 200 and 150 give a
                    ' band 350 wide.
                    While i < _DataGrid.Columns
                        width += _DataGrid.Headers(i).Width
                        i += 1
                    End While

                    ' Right-to-left, the band ends at the right margin, where the table starts.
                    Dim rec As New RectangleF(IIf(_RightToLeft, PageWidth - _Document.DefaultPageSettings.Margins.Right - width, _DrawingPosX), _DrawingPosY, width, g.MeasureString(TitleText, TitleFont).Height)

                    g.FillRectangle(New SolidBrush(_DataGrid.CaptionBackColor), rec)
                    g.DrawString(TitleText, TitleFont, New SolidBrush(_DataGrid.CaptionForeColor), rec)

                    ' The headers start right under the band, whose height is the measured height
                    ' of the title text.
                    _DrawingPosY += rec.Height

                End If
            Catch ex As Exception
            End Try

            Dim cellFormat As New StringFormat

            ' The right-to-left flag makes StringAlignment.Near mean a cell's right edge.
            If _RightToLeft Then
                _DrawingPosX = PageWidth - _Document.DefaultPageSettings.Margins.Right
                cellFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            Else
                _DrawingPosX = _StartPosX
            End If

            i = 0

            While i < _DataGrid.Columns
                ' cellFormat is shared by all columns, so an alignment matching none of these
                ' cases keeps the previous column's setting.
                Select Case _DataGrid.Headers(i).Alignment
                    Case System.Windows.Forms.HorizontalAlignment.Left
                        cellFormat.Alignment = StringAlignment.Near
                    Case System.Windows.Forms.HorizontalAlignment.Right
                        cellFormat.Alignment = StringAlignment.Far
                    Case System.Windows.Forms.HorizontalAlignment.Center
                        cellFormat.Alignment = StringAlignment.Center
                End Select
                If _RightToLeft Then

                    ' The cell spans back from the current X by the column width: with X at 750
                    ' and a width of 200 it covers 550 to 750, and X then moves to 550.
                    g.FillRectangle(New SolidBrush(_DataGrid.HeaderBackColor), _DrawingPosX - _DataGrid.Headers(i).Width, _DrawingPosY, _DataGrid.Headers(i).Width, _DataGrid.Headers(i).Height)
                    g.DrawRectangle(New Pen(_DataGrid.LineColor), _DrawingPosX - _DataGrid.Headers(i).Width, _DrawingPosY, _DataGrid.Headers(i).Width, _DataGrid.Headers(i).Height)

                    g.DrawString(_DataGrid.Headers(i).Text, _DataGrid.Headers(i).Font, New SolidBrush(_DataGrid.HeaderForeColor), New RectangleF(_DrawingPosX - _DataGrid.Headers(i).Width, _DrawingPosY, _DataGrid.Headers(i).Width, _DataGrid.Headers(i).Height), cellFormat)

                    _DrawingPosX -= _DataGrid.Headers(i).Width

                Else

                    g.FillRectangle(New SolidBrush(_DataGrid.HeaderBackColor), _DrawingPosX, _DrawingPosY, _DataGrid.Headers(i).Width, _DataGrid.Headers(i).Height)
                    g.DrawRectangle(New Pen(_DataGrid.LineColor), _DrawingPosX, _DrawingPosY, _DataGrid.Headers(i).Width, _DataGrid.Headers(i).Height)


                    g.DrawString(_DataGrid.Headers(i).Text, _DataGrid.Headers(i).Font, New SolidBrush(_DataGrid.HeaderForeColor), New RectangleF(_DrawingPosX, _DrawingPosY, _DataGrid.Headers(i).Width, _DataGrid.Headers(i).Height), cellFormat)

                    _DrawingPosX += _DataGrid.Headers(i).Width

                End If

                i += 1
            End While

            If _RightToLeft Then
                _DrawingPosX = PageWidth - _Document.DefaultPageSettings.Margins.Right
            Else

                _DrawingPosX = _StartPosX
            End If


            ' Y moves down by the first column's header height, which sets where the first data
            ' row begins.
            _DrawingPosY += _DataGrid.Headers(0).Height

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Draws rows from _DrawingRow onward and returns True when it stops because the page is full,
    ''' False once the last row is drawn. PageCounter is counted here, once per page.
    ''' </summary>
    Private Function PrintPage(ByVal g As System.Drawing.Graphics) As Boolean
        Try

            Dim cellFormat As New StringFormat

            PageCounter += 1

            If _RightToLeft Then
                _DrawingPosX = PageWidth - _Document.DefaultPageSettings.Margins.Right
                cellFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
            Else
                _DrawingPosX = _StartPosX
            End If

            Dim i As Integer
            Dim j As Integer

            ' _DrawingRow outlives the call, so each page continues where the previous one
            ' stopped.
            i = _DrawingRow
            While i < _DataGrid.Rows


                j = 0


                While j < _DataGrid.Columns
                    Select Case _DataGrid(i, j).Alignment
                        Case System.Windows.Forms.HorizontalAlignment.Left
                            cellFormat.Alignment = StringAlignment.Near
                        Case System.Windows.Forms.HorizontalAlignment.Right
                            cellFormat.Alignment = StringAlignment.Far
                        Case System.Windows.Forms.HorizontalAlignment.Center
                            cellFormat.Alignment = StringAlignment.Center
                    End Select

                    If _RightToLeft Then
                        ' Even rows use BackColor and odd rows AlternatingBackColor: for row 3, 3
                        ' / 2 is 1.5 and Int gives 1, so they differ; for row 4 both are 2.
                        g.FillRectangle(New SolidBrush(IIf(i / 2 = Int(i / 2), _DataGrid.BackColor, _DataGrid.AlternatingBackColor)), _DrawingPosX - _DataGrid(i, j).Width, _DrawingPosY, _DataGrid(i, j).Width, _DataGrid(i, j).Height)
                        g.DrawRectangle(New Pen(_DataGrid.LineColor), _DrawingPosX - _DataGrid(i, j).Width, _DrawingPosY, _DataGrid(i, j).Width, _DataGrid(i, j).Height)
                        ' A failed DrawString is dropped, so the cell keeps its fill and border
                        ' and the row goes on.
                        Try
                            g.DrawString(_DataGrid(i, j).Text, _DataGrid(i, j).Font, New SolidBrush(_DataGrid.ForeColor), New RectangleF(_DrawingPosX - _DataGrid(i, j).Width, _DrawingPosY, _DataGrid(i, j).Width, _DataGrid(i, j).Height), cellFormat)
                        Catch ex As Exception
                        End Try
                        _DrawingPosX -= _DataGrid(i, j).Width

                    Else

                        g.FillRectangle(New SolidBrush(IIf(i / 2 = Int(i / 2), _DataGrid.BackColor, _DataGrid.AlternatingBackColor)), _DrawingPosX, _DrawingPosY, _DataGrid(i, j).Width, _DataGrid(i, j).Height)
                        g.DrawRectangle(New Pen(_DataGrid.LineColor), _DrawingPosX, _DrawingPosY, _DataGrid(i, j).Width, _DataGrid(i, j).Height)

                        Try
                            g.DrawString(_DataGrid(i, j).Text, _DataGrid(i, j).Font, New SolidBrush(_DataGrid.ForeColor), New RectangleF(_DrawingPosX, _DrawingPosY, _DataGrid(i, j).Width, _DataGrid(i, j).Height), cellFormat)

                        Catch ex As Exception
                        End Try


                        _DrawingPosX += _DataGrid(i, j).Width
                    End If

                    j += 1
                End While
                If _RightToLeft Then
                    _DrawingPosX = PageWidth - _Document.DefaultPageSettings.Margins.Right
                Else
                    _DrawingPosX = _StartPosX
                End If

                ' Every cell is drawn at its own height, but the next row begins after the height
                ' of this row's first cell.
                _DrawingPosY += _DataGrid(i, 0).Height

                _DrawingRow += 1

                ' The test runs after the row is drawn and counted, so a row crossing the bottom
                ' margin stays whole on this page: with paper 1100 high and a bottom margin of
                ' 100, a row ending at Y 1020 is printed, then True is returned and the next page
                ' starts at the following row.
                If _DrawingPosY > PageHeight - _Document.DefaultPageSettings.Margins.Bottom Then
                    Return True
                End If

                i += 1
            End While


            ' Reached when the row loop runs out, so no further page is needed.
            Return False
        Catch ex As Exception
        End Try

    End Function
End Class
End Namespace
