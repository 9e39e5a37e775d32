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
		End Sub

		Private Sub InitDatagrid(ByVal col As DataGridXPButtonColumn, ByVal startValue As String, ByVal elmntName As String)
			Try
				Dim node As String
				Dim TreeNod As TreeNode
				Dim ctr As Integer
				'loop thru selected node's tree and find parent Element node
				For Each TreeNod In eNode.Nodes
					If Mid(TreeNod.Tag, 1, 7) = xTopLevel Then
						ctr = InStr(TreeNod.Tag, xAttributes)
						If ctr = 0 Then
							node = xElement & Mid(TreeNod.Tag, 8)
						Else
							node = xElement & Mid(TreeNod.Tag, 8, ctr - 8) & _
							   xElementql & Mid(TreeNod.Tag, ctr + 5)
						End If
						If startValue = node Then Exit For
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
					Dim Ploc As New Point(pointX, pointY)
					.Locatn = Ploc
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
	End Class
End Namespace
