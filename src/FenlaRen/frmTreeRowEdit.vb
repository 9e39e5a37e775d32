Namespace FenlaRen
	Public Class frmTreeRowEdit

		Public Modified As Boolean
		Public eNode As TreeNode
		Public DBDataSet As DataSet
		Public Locatn As Point
		Dim Dtatbl As DataTable

		Public Sub New()
			MyBase.New()
			InitializeComponent()
			AddHandler btnOk.Click, AddressOf Button_Click
			AddHandler btnHelp.Click, AddressOf Button_Click
			AddHandler btnClose.Click, AddressOf Button_Click
			AddHandler MyBase.Resize, AddressOf frmTreeRowEdit_Resize
		End Sub

		''' <summary>
		''' A child row's button opens that row in another of these dialogs. A child row node's tag
		''' starts with DBTreeView.cTable, and put together again from its parts it is the name of
		''' that child's button column.
		''' </summary>
		Private Sub OpenChildRow(ByVal col As DataGridXPButtonColumn, ByVal startValue As String, ByVal elmntName As String)
			Try
				Dim childColumnName As String
				Dim TreeNod As TreeNode
				Dim ctr As Integer
				'loop thru selected node's tree and find parent Element node
				For Each TreeNod In eNode.Nodes
					If Mid(TreeNod.Tag, 1, 7) = DBTreeView.cTable Then
						ctr = InStr(TreeNod.Tag, DBTreeView.cMiddleMark)
						If ctr = 0 Then
							childColumnName = DBTreeView.cStartMark & Mid(TreeNod.Tag, 8)
						Else
							childColumnName = DBTreeView.cStartMark & Mid(TreeNod.Tag, 8, ctr - 8) & _
							   DBTreeView.cMiddleMark & Mid(TreeNod.Tag, ctr + 5)
						End If
						If startValue = childColumnName Then Exit For
					End If
				Next

				Dim frm As New frmTreeRowEdit
				With frm
					.Width = IIf(Me.Width < .Width, .Width, Me.Width)
					.eNode = TreeNod
					.DBDataSet = DBDataSet
					Dim pointX As Integer = Me.Location.X + SystemInformation.CaptionHeight
					Dim pointY As Integer = Me.Location.Y + SystemInformation.CaptionHeight
					If pointX + Me.Width > SystemInformation.WorkingArea.Width Or _
						pointY + Me.Height > SystemInformation.WorkingArea.Height Then
						pointX = 0
						pointY = 0
					End If
					.Locatn = New Point(pointX, pointY)
					.ShowDialog()
					Modified = .Modified
				End With
			Catch exc As Exception
			End Try
		End Sub

		Private Sub frmTreeRowEdit_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
			'set the width/height of the datagrid to fill the panel's interiour
			'space with respect to the panel's proportions
			DataGrid1.Height = Me.Height - SystemInformation.CaptionHeight - _
				SystemInformation.FrameBorderSize.Height * 2 - SystemInformation.BorderSize.Height * 2 - _
				GroupBox1.Height - 10
			'set the layout of the groupbox
			GroupBox1.Top = DataGrid1.Height + 5
			GroupBox1.Left = Panel1.Width / 2 - GroupBox1.Width / 2

		End Sub

		''' <summary>The DataSet row that eNode's tag (table and row index) names.</summary>
		Private Function EditedRow() As DataRow
			Dim m As Integer = InStr(eNode.Tag, DBTreeView.cMiddleMark)
			Return DBDataSet.Tables(Mid(eNode.Tag, 8, m - 8)).Rows(CInt(Mid(eNode.Tag, m + 5)))
		End Function

		''' <summary>
		''' Shows the row as one grid row: a column for each field, and a button column for each child
		''' row, whose button opens that row in another of these dialogs.
		''' </summary>
		Private Sub frmTreeRowEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
			Dim source As DataRow = EditedRow()
			Dim values As New ArrayList
			Dim style As New DataGridTableStyle
			Dtatbl = New DataTable(source.Table.TableName)
			style.MappingName = Dtatbl.TableName
			For Each col As DataColumn In source.Table.Columns
				If col.ColumnMapping <> MappingType.Hidden Then
					AddColumn(style, New DataGridTextBoxColumn, col.ColumnName, col.ColumnName)
					values.Add(source(col))
				End If
			Next
			For Each child As TreeNode In eNode.Nodes
				If Mid(child.Tag, 1, 7) = DBTreeView.cTable Then
					Dim button As New DataGridXPButtonColumn
					AddHandler button.Click, AddressOf OpenChildRow
					AddColumn(style, button, child.Tag, child.Text)
					values.Add(child.Nodes(0).Text)
				End If
			Next
			Dtatbl.Rows.Add(values.ToArray)
			DataGrid1.TableStyles.Add(style)
			DataGrid1.DataSource = Dtatbl
			If Not Locatn.IsEmpty Then Location = Locatn
		End Sub

		Private Sub AddColumn(ByVal style As DataGridTableStyle, ByVal column As DataGridTextBoxColumn, ByVal name As String, ByVal header As String)
			Dtatbl.Columns.Add(name)
			column.MappingName = name
			column.HeaderText = header
			style.GridColumnStyles.Add(column)
		End Sub

		''' <summary>Ok writes the changed fields into the row and closes; Help opens the help; Close closes.</summary>
		Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
			If sender Is btnOk Then
				BindingContext(Dtatbl).EndCurrentEdit()
				Dim source As DataRow = EditedRow()
				Try
					For Each col As DataColumn In source.Table.Columns
						If Dtatbl.Columns.Contains(col.ColumnName) AndAlso _
								source(col).ToString <> Dtatbl.Rows(0)(col.ColumnName).ToString Then
							source(col) = Dtatbl.Rows(0)(col.ColumnName)
							Modified = True
						End If
					Next
				Catch ex As Exception
					MsgBox(ex.Message, MsgBoxStyle.Exclamation)
					Exit Sub
				End Try
				Close()
			ElseIf sender Is btnHelp Then
				Call New HelpSystem().Activate("")
			Else
				Close()
			End If
		End Sub
	End Class
End Namespace
