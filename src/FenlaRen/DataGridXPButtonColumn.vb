Namespace FenlaRen
''' <summary>
''' A text column of a DataGrid whose cell, while it is edited, shows a small button at its right
''' end; the button raises Click with the column's name and the cell's text.
''' </summary>
Public Class DataGridXPButtonColumn
    Inherits DataGridTextBoxColumn

    Public Event Click(ByVal sender As DataGridXPButtonColumn, ByVal colName As String, ByVal cellValue As String)

    Private WithEvents CellButton As New XPButton

    Public Sub New()
        MyBase.New()
        CellButton.Text = "..."
        CellButton.Visible = False
    End Sub

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
        MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
        If CellButton.Parent Is Nothing Then DataGridTableStyle.DataGrid.Controls.Add(CellButton)
        CellButton.Bounds = New Rectangle(bounds.Right - bounds.Height, bounds.Top, bounds.Height, bounds.Height)
        CellButton.Visible = cellIsVisible
        CellButton.BringToFront()
    End Sub

    Protected Overrides Sub ConcedeFocus()
        CellButton.Visible = False
        MyBase.ConcedeFocus()
    End Sub

    Private Sub CellButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CellButton.Click
        RaiseEvent Click(Me, MappingName, TextBox.Text)
    End Sub
End Class
End Namespace
