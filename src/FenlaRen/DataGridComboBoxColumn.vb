Namespace FenlaRen
''' <summary>
''' A text column of a DataGrid whose cell, while it is edited, shows a combo box with the column's
''' Items and a small button at its right end; the button raises Click.
''' </summary>
Public Class DataGridComboBoxColumn
    Inherits DataGridTextBoxColumn

    Public Event Click(ByVal sender As Object, ByVal e As EventArgs)

    Private WithEvents CellCombo As New ComboBox
    Private WithEvents CellButton As New XPButton

    Public Sub New()
        MyBase.New()
        CellCombo.Visible = False
        CellButton.Text = "..."
        CellButton.Visible = False
    End Sub

    ''' <summary>The values the combo box offers.</summary>
    Public ReadOnly Property Items() As ComboBox.ObjectCollection
        Get
            Return CellCombo.Items
        End Get
    End Property

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
        MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
        If CellCombo.Parent Is Nothing Then DataGridTableStyle.DataGrid.Controls.AddRange(New Control() {CellCombo, CellButton})
        CellCombo.Bounds = New Rectangle(bounds.Left, bounds.Top, bounds.Width - bounds.Height, bounds.Height)
        CellButton.Bounds = New Rectangle(bounds.Right - bounds.Height, bounds.Top, bounds.Height, bounds.Height)
        CellCombo.Text = TextBox.Text
        CellCombo.Visible = cellIsVisible
        CellButton.Visible = cellIsVisible
        CellCombo.BringToFront()
        CellButton.BringToFront()
        If cellIsVisible Then CellCombo.Focus()
    End Sub

    ''' <summary>What is typed or picked in the combo box becomes the cell's edited text.</summary>
    Private Sub CellCombo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CellCombo.TextChanged
        If CellCombo.Visible AndAlso TextBox.Text <> CellCombo.Text Then
            TextBox.Text = CellCombo.Text
            CType(TextBox, DataGridTextBox).IsInEditOrNavigateMode = False
            ColumnStartedEditing(CellCombo)
        End If
    End Sub

    Protected Overrides Sub ConcedeFocus()
        CellCombo.Visible = False
        CellButton.Visible = False
        MyBase.ConcedeFocus()
    End Sub

    Private Sub CellButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CellButton.Click
        RaiseEvent Click(Me, EventArgs.Empty)
    End Sub
End Class
End Namespace
