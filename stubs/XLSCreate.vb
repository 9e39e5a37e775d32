' Stand-in for the outside Excel writer XLSCreate.XLS_Create that frmConvert's Excel export
' calls: only the members it calls, written from those calls. The workbook itself is NPOI's
' HSSF, which writes a real Excel 97-2003 (.xls) file.

Namespace XLSCreate
Public Class XLS_Create
    Public Enum ValueTypes
        xlsText
        xlsnumber
    End Enum

    ''' <summary>The fonts in the order SetFont made them.</summary>
    Public Enum CellFont
        xlsFont0
        xlsFont1
    End Enum

    Public Enum CellAlignment
        xlsLeftAlign
        xlsCentreAlign
    End Enum

    Public Enum CellHiddenLocked
        xlsNormal
    End Enum

    Public Enum MarginTypes
        xlsLeftMargin
        xlsRightMargin
        xlsTopMargin
        xlsBottomMargin
    End Enum

    Public Enum FontFormatting
        xlsNoFormat
        xlsBold
    End Enum

    Private Book As NPOI.HSSF.UserModel.HSSFWorkbook
    Private Sheet As NPOI.SS.UserModel.ISheet
    Private FileName As String
    Private ReadOnly Fonts As New List(Of NPOI.SS.UserModel.IFont)
    Private ReadOnly Styles As New Dictionary(Of String, NPOI.SS.UserModel.ICellStyle)

    Public Property PrintGridLines() As Boolean
        Get
            Return Sheet.IsPrintGridlines
        End Get
        Set(ByVal Value As Boolean)
            Sheet.IsPrintGridlines = Value
        End Set
    End Property

    Public Function CreateFile(ByVal FileName As String) As Integer
        Me.FileName = FileName
        Book = New NPOI.HSSF.UserModel.HSSFWorkbook()
        Sheet = Book.CreateSheet("Sheet1")
        Return 0
    End Function

    ''' <summary>Margins in inches.</summary>
    Public Function SetMargin(ByVal Margin As MarginTypes, ByVal Value As Double) As Integer
        Dim Sides() As NPOI.SS.UserModel.MarginType = {NPOI.SS.UserModel.MarginType.LeftMargin, NPOI.SS.UserModel.MarginType.RightMargin, NPOI.SS.UserModel.MarginType.TopMargin, NPOI.SS.UserModel.MarginType.BottomMargin}
        Sheet.SetMargin(Sides(Margin), Value)
        Return 0
    End Function

    ''' <summary>A page break below the given 1-based row.</summary>
    Public Function InsertHorizPageBreak(ByVal Row As Integer) As Integer
        Sheet.SetRowBreak(Row - 1)
        Return 0
    End Function

    ''' <summary>The height of a row in points.</summary>
    Public Function SetDefaultRowHeight(ByVal Height As Integer) As Integer
        Sheet.DefaultRowHeightInPoints = Height
        Return 0
    End Function

    ''' <summary>The width, in characters, of the 1-based columns FirstColumn to LastColumn.</summary>
    Public Function SetColumnWidth(ByVal FirstColumn As Integer, ByVal LastColumn As Integer, ByVal Width As Integer) As Integer
        For c As Integer = FirstColumn To LastColumn
            Sheet.SetColumnWidth(c - 1, Width * 256)
        Next
        Return 0
    End Function

    Public Function SetHeader(ByVal Text As String) As Integer
        Sheet.Header.Center = Text
        Return 0
    End Function

    Public Function SetFooter(ByVal Text As String) As Integer
        Sheet.Footer.Center = Text
        Return 0
    End Function

    ''' <summary>Adds a font; WriteValue's CellFont names the fonts in the order they were added.</summary>
    Public Function SetFont(ByVal FontName As String, ByVal FontHeight As Integer, ByVal Format As FontFormatting) As Integer
        Dim f As NPOI.SS.UserModel.IFont = Book.CreateFont()
        f.FontName = FontName
        f.FontHeightInPoints = FontHeight
        f.IsBold = (Format = FontFormatting.xlsBold)
        Fonts.Add(f)
        Return Fonts.Count - 1
    End Function

    ''' <summary>Writes a number or a text into the cell at the 1-based Row and Column.</summary>
    Public Function WriteValue(ByVal ValueType As ValueTypes, ByVal Font As CellFont, ByVal Alignment As CellAlignment, ByVal HiddenLocked As CellHiddenLocked, ByVal Row As Integer, ByVal Column As Integer, ByVal Value As Object, ByVal CellFormat As Long) As Integer
        Dim r As NPOI.SS.UserModel.IRow = If(Sheet.GetRow(Row - 1), Sheet.CreateRow(Row - 1))
        Dim c As NPOI.SS.UserModel.ICell = r.CreateCell(Column - 1)
        If ValueType = ValueTypes.xlsnumber Then c.SetCellValue(CDbl(Value)) Else c.SetCellValue(CStr(Value))
        ' Cells of one font and alignment share one style, as the format keeps few of them.
        Dim Key As String = Font & "," & Alignment
        If Not Styles.ContainsKey(Key) Then
            Dim st As NPOI.SS.UserModel.ICellStyle = Book.CreateCellStyle()
            If Font < Fonts.Count Then st.SetFont(Fonts(Font))
            st.Alignment = IIf(Alignment = CellAlignment.xlsCentreAlign, NPOI.SS.UserModel.HorizontalAlignment.Center, NPOI.SS.UserModel.HorizontalAlignment.Left)
            Styles.Add(Key, st)
        End If
        c.CellStyle = Styles(Key)
        Return 0
    End Function

    Public Function CloseFile() As Integer
        Using fs As New IO.FileStream(FileName, IO.FileMode.Create)
            Book.Write(fs)
        End Using
        Return 0
    End Function
End Class
End Namespace
