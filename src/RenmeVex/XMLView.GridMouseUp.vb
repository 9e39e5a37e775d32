' Handles mouse release on the DGXML grid by recording the current cell's row and column, then
' switching each toolbar button image between two sets depending on whether the grid has a
' DataMember. When bound, the filter button and menu item also reflect bFiltered, and the clicked
' cell's value is kept in GridCellValue. Any exception resets the recorded position and value.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports System.Xml.XPath
Imports System.Data.OleDb

Namespace RenmeVex
Partial Public Class XMLView
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Friend WithEvents MenuGridFilter As System.Windows.Forms.ToolStripMenuItem
    Public ds As DataSet


#End Region

    ''' <summary>
    ''' GridRow and GridColumn hold the position read at the last mouse release, or 0 and 0 after an
    ''' error.
    ''' </summary>
    Dim GridRow As Integer
    Dim GridColumn As Integer
    ''' <summary>
    ''' Set to GridRow whenever GridCellValue is cleared for an unbound grid, an empty table or an
    ''' error, but not for a database null.
    ''' </summary>
    Dim GridClearedRow As Integer
    Dim GridCellValue As String

    Private Sub DGXML_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGXML.MouseUp
        Try

            GridRow = DGXML.CurrentCell.RowNumber
            GridColumn = DGXML.CurrentCell.ColumnNumber

            ' An empty DataMember selects the images whose names end in 0 and leaves
            ' MenuGridFilter untouched.
            If DGXML.DataMember = "" Then
                btnTblDesign.Image = AppImages.StringImage(AppImages.gifTblDesign0)
                btnPrintGrid.Image = AppImages.StringImage(AppImages.gifPrint0)
                btnFilter.Image = AppImages.StringImage(AppImages.gifFilter0)
                btnFontGrid.Image = AppImages.StringImage(AppImages.gifFont0)
                btnConvert.Image = AppImages.StringImage(AppImages.gifConvert0)
                btnDropdn.Image = AppImages.StringImage(AppImages.gifDropdn0)
                btnBetterView.Image = AppImages.StringImage(AppImages.gifEye0)
                GridCellValue = Nothing
                GridClearedRow = GridRow
            Else
                btnTblDesign.Image = AppImages.StringImage(AppImages.gifTblDesign)
                btnPrintGrid.Image = AppImages.StringImage(AppImages.gifPrint)
                ' bFiltered picks both the filter image and the menu text, so button and menu item
                ' show the same state.
                btnFilter.Image = AppImages.StringImage(IIf(bFiltered, AppImages.gifFltDsc, AppImages.gifFilter))
                MenuGridFilter.Image = AppImages.StringImage(IIf(bFiltered, AppImages.gifFltDsc, AppImages.gifFilter)) '-6.6.1
                MenuGridFilter.Text = IIf(bFiltered, "Discard Filter", "Filter records") '-6.6.1
                btnFontGrid.Image = AppImages.StringImage(AppImages.gifFont)
                btnConvert.Image = AppImages.StringImage(AppImages.gifConvert)
                btnDropdn.Image = AppImages.StringImage(AppImages.gifDropdn)
                btnBetterView.Image = AppImages.StringImage(AppImages.gifEye)
                ' Only the first table of ds is checked for rows.
                If ds.Tables(0).Rows.Count = 0 Then
                    GridCellValue = Nothing
                    GridClearedRow = GridRow
                Else
                    ' A database null is stored as Nothing, the same as for an unbound or empty
                    ' grid; GridClearedRow keeps its earlier value on this path.
                    If IsDBNull(DGXML.Item(GridRow, GridColumn)) Then
                        GridCellValue = Nothing
                    Else
                        ' With Option Strict Off, the cell value is converted to String
                        ' implicitly.
                        GridCellValue = DGXML.Item(GridRow, GridColumn)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception raised in the block ends here and leaves the position at cell 0,0 with
            ' no value.
            GridRow = 0
            GridColumn = 0
            GridCellValue = Nothing
            GridClearedRow = GridRow
        End Try
    End Sub

End Class
End Namespace
