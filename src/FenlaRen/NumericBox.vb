' Lets a box hosted in a DataGrid cell move the grid's current cell from the keyboard.
' ProcessKeyPreview inspects each navigation key and records the intended move in strNextCellKey.
' ControlLostFocus, run when the box loses focus, turns that record into a new row and column and
' then clears it. Keys are only handled while the box's forNavigation flag is True, and
' ProcessKeyPreview sets that flag back to True after every key. Parent is used as the DataGrid,
' and any exception in either method is caught and ignored.
Imports System.Windows.Forms
Imports system.Reflection

Namespace FenlaRen
Public Class NumericBox
    ''' <summary>
    ''' Pending move shared by the two methods. A key press sets it to a code word, and
    ''' ControlLostFocus consumes it and resets it to an empty string, which means no move.
    ''' </summary>
    Private strNextCellKey As String
    ''' <summary>
    ''' Two-press edge rule for Home, End, Left and Right. The first press, with the caret already
    ''' at the text edge, only arms the flag. A second press while armed requests the cell move.
    ''' Left and Right disarm after the second press whatever its outcome.
    ''' </summary>
    Private bEdgeArmed As Boolean

    ''' <summary>
    ''' Always returns False, so the key is not consumed and still reaches the box's normal
    ''' handling. The cell move itself is deferred until focus leaves the box.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        'REMEMBER TO RETURN TRUE IF WE WANT TO DO EVENTS MANULALLY
        Try


            If Me.box.forNavigation Then
                Dim key As Integer
                ' WParam carries the key code, which is compared with the Keys values below.
                key = m.WParam.ToInt32
                Select Case key
                    Case Keys.Enter
                        Me.Finalize()

                        Dim grid As DataGrid
                        grid = Parent
                        Dim cel As DataGridCell

                        cel = grid.CurrentCell
                        ' VisibleColumnCount serves as the column count. In column 2 with 4
                        ' visible columns, 3 <> 4 gives "+Tab" (next column). In column 3, 4 = 4
                        ' gives "Tab", which has no case in ControlLostFocus, so the current cell
                        ' is set to itself.
                        If cel.ColumnNumber + 1 <> grid.VisibleColumnCount Then
                            Me.strNextCellKey = "+Tab"
                        Else
                            Me.strNextCellKey = "Tab"
                        End If

                    Case Keys.Escape
                        Me.Finalize()
                        Me.strNextCellKey = ""
                    Case Keys.PageUp
                        Dim grid As DataGrid
                        grid = Parent
                        ' Only records the move away from row 0; ControlLostFocus then subtracts
                        ' one page of visible rows.
                        If grid.CurrentRowIndex > 0 Then
                            Me.Finalize()
                            Me.strNextCellKey = "PageUP"
                        End If
                    Case Keys.PageDown
                        Me.Finalize()
                        Me.strNextCellKey = "PageDown"
                    Case Keys.End
                        If Me.bEdgeArmed Then
                            Dim grid As DataGrid
                            grid = Parent
                            Dim cel As DataGridCell
                            cel = grid.CurrentCell
                            ' Jumps to the last visible column only when armed, not already in
                            ' that column, and with the caret at or past the end of the text.
                            If Not cel.ColumnNumber + 1 = grid.VisibleColumnCount And _
                                    Me.box.SelectionStart >= Me.box.TextLength Then
                                Me.Finalize()
                                Me.strNextCellKey = "END"
                            End If
                        Else
                            If Me.box.SelectionStart >= Me.box.TextLength Then Me.bEdgeArmed = True
                        End If

                    Case Keys.Home
                        If Me.bEdgeArmed Then
                            Dim grid As DataGrid
                            grid = Me.Parent
                            Dim cel As DataGridCell
                            cel = grid.CurrentCell
                            If cel.ColumnNumber > 0 And Me.box.SelectionStart = 0 Then
                                Me.Finalize()
                                Me.strNextCellKey = "-Tab"
                            End If
                        Else
                            If Me.box.SelectionStart = 0 Then Me.bEdgeArmed = True
                        End If
                    Case Keys.Left
                        If Me.bEdgeArmed Then
                            Dim grid As DataGrid
                            grid = Parent
                            Dim cel As DataGridCell
                            cel = grid.CurrentCell
                            ' Same rule as Home: a column to the left must exist and the caret
                            ' must be at the start of the text.
                            If cel.ColumnNumber > 0 And Me.box.SelectionStart = 0 Then
                                Me.Finalize()
                                Me.strNextCellKey = "-Tab"
                            End If
                            Me.bEdgeArmed = False
                        Else
                            If Me.box.SelectionStart = 0 Then Me.bEdgeArmed = True
                        End If

                    Case Keys.Up
                        Dim grid As DataGrid
                        grid = Parent
                        ' Row 0 has no row above it, so Up is ignored there.
                        If grid.CurrentRowIndex > 0 Then
                            Me.Finalize()
                            Me.strNextCellKey = "UP"
                        End If

                    Case Keys.Right
                        If Me.bEdgeArmed Then
                            If Me.box.SelectionStart >= Me.box.TextLength Then
                                Me.Finalize()
                                Me.strNextCellKey = "Tab"
                            End If
                            Me.bEdgeArmed = False
                        Else
                            If Me.box.SelectionStart >= Me.box.TextLength Then Me.bEdgeArmed = True
                        End If

                    Case Keys.Down
                        Me.Finalize()
                        Me.strNextCellKey = "DOWN"
                End Select

            End If
            ' Re-enabled after every key, whether or not the key was handled.
            Me.box.forNavigation = True
        Catch ex As Exception

        End Try
        Return False
    End Function

    Private Sub ControlLostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles box.LostFocus
        'STRAT HERE
        Try

            ' Acts only when a key recorded a move, so losing focus by clicking elsewhere leaves
            ' the grid as it is.
            If Me.strNextCellKey <> "" Then
                Dim grid As DataGrid
                grid = Parent
                Dim row As Integer = grid.CurrentRowIndex
                Dim cel As DataGridCell
                cel = grid.CurrentCell
                ' Row and column start from the current cell and are adjusted by the recorded key.
                ' For example, "PageDown" at row 5 with 10 visible rows gives row 15, and "END"
                ' sets the column to VisibleColumnCount - 1.
                Dim col As Integer = cel.ColumnNumber
                Select Case Me.strNextCellKey
                    Case "+Tab"
                        col = col + 1
                    Case "-Tab"
                        col = col - 1
                    Case "PageUP"
                        row = row - grid.VisibleRowCount
                    Case "PageDown"
                        row = row + grid.VisibleRowCount
                    Case "END"
                        col = grid.VisibleColumnCount - 1
                    Case "+ShiftTab"
                        col = 0
                    Case "ShiftTab"
                        System.Windows.Forms.SendKeys.Send("+ShiftTab")
                        Me.strNextCellKey = ""
                        Exit Sub
                    Case "UP"
                        row = row - 1
                    Case "+ShiftTab"
                        System.Windows.Forms.SendKeys.Send("-ShiftTab")
                        Me.strNextCellKey = ""
                        Exit Sub
                    Case "DOWN"
                        row = row + 1
                End Select
                ' Assigning CurrentCell performs the move and Refresh repaints. Clearing the key
                ' afterwards stops a later focus loss from repeating the move.
                grid.CurrentCell = New DataGridCell(row, col)
                grid.Refresh()
                Me.strNextCellKey = ""
            End If
        Catch ex As Exception
        End Try
        'END HERE
    End Sub


End Class
End Namespace
