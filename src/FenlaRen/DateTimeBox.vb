Imports System.Windows.Forms

Namespace FenlaRen
Partial Public Class DateTimeBox
    Private debounceKeys As String = ""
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
            If debounceKeys <> "" Then
                Dim debounceSubject As DataGrid
                Dim debounceCellRowNo As Integer
                Dim debounceCellColNo As Integer

                ' If the parent is not a DataGrid, the cast throws, the handler swallows it and
                ' debounceKeys keeps its value.
                debounceSubject = Me.Parent
                debounceCellRowNo = debounceSubject.CurrentRowIndex
                debounceCellColNo = debounceSubject.CurrentCell.ColumnNumber

                Select Case debounceKeys
                    ' Rows are not clamped here, so page up from row 3 with 10 visible rows asks
                    ' for row -7.
                    Case "PGUP" : debounceCellRowNo -= debounceSubject.VisibleRowCount
                    Case "PGDN" : debounceCellRowNo += debounceSubject.VisibleRowCount
                    ' Jumps to the last visible column, not the grid's last column.
                    Case "END" : debounceCellColNo = debounceSubject.VisibleColumnCount - 1
                    Case "HOME" : debounceCellColNo = 0
                    Case "LEFT" : SendKeys.Send("{RIGHT}") : debounceKeys = "" : Exit Try
                    Case "UP" : debounceCellRowNo -= 1
                    Case "RIGHT" : SendKeys.Send("{LEFT}") : debounceKeys = "" : Exit Try
                    Case "DOWN" : debounceCellRowNo += 1
                End Select

                debounceSubject.CurrentCell() = New DataGridCell(debounceCellRowNo, debounceCellColNo)
                debounceSubject.Refresh()
                debounceKeys = ""

            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
