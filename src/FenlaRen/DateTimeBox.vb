Imports System.Windows.Forms

Namespace FenlaRen
Partial Public Class DateTimeBox
    Private strNextCellKey As String = ""
    Private debounceDataGrid As Boolean

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub AMPM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AMPM.Click
        ' Any text other than "AM" becomes "AM".
        AMPM.Text = IIf(AMPM.Text = "AM", "PM", "AM")
    End Sub

    Private Sub box_KeyDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles box.KeyDown
        Try
            If strNextCellKey <> "" Then
                Dim grid As DataGrid
                Dim row As Integer
                Dim col As Integer

                ' If the parent is not a DataGrid, the cast throws, the handler swallows it and
                ' strNextCellKey keeps its value.
                grid = Me.Parent
                row = grid.CurrentRowIndex
                col = grid.CurrentCell.ColumnNumber

                Select Case strNextCellKey
                    ' Rows are not clamped here, so page up from row 3 with 10 visible rows asks
                    ' for row -7.
                    Case "PGUP" : row -= grid.VisibleRowCount
                    Case "PGDN" : row += grid.VisibleRowCount
                    ' Jumps to the last visible column, not the grid's last column.
                    Case "END" : col = grid.VisibleColumnCount - 1
                    Case "HOME" : col = 0
                    Case "LEFT" : SendKeys.Send("{RIGHT}") : strNextCellKey = "" : Exit Try
                    Case "UP" : row -= 1
                    Case "RIGHT" : SendKeys.Send("{LEFT}") : strNextCellKey = "" : Exit Try
                    Case "DOWN" : row += 1
                End Select

                grid.CurrentCell() = New DataGridCell(row, col)
                grid.Refresh()
                strNextCellKey = ""

            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
