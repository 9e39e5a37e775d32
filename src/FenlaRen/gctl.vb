Option Explicit On
Option Strict On
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System, System.ComponentModel, System.Data, System.Drawing, System.Collections, System.Globalization


Namespace FenlaRen
Public Class TipTextMark

End Class
Public Class DataGridComboBox
    Inherits FenlaRen.RSCombo
    Public SearchInList As Boolean
    Public CaseSensitiveSearch As Boolean
    Public CallDictionary As Boolean
    Public ShowExtraButton As Boolean
    Private ComboBarSelected As Boolean
    Private ComboProperty As DataGridComboBoxPropertyStruct
    Dim BeginOfDicLoad As Object
    Private TblLoaded As DataTable
    Private tblCopy As System.Data.DataTable
    Private AllDictionaryTblCopy As DataTable
    Private ReadTbl As Boolean
    Private SelectedInfoBrush As Brush
    Private NotSelectedInfoBrush As Brush
    Private ButtonBrush As Brush
    Private _ButtonColor As Color
    Private bs As BorderStyle
    Private SearchCounter As DataGridComboBoxPropertyStructCount
    Private SearchComplete As Boolean
    Dim DataGridDG As DataGrid
    Dim rcDatasetDG As DataSet
    Dim TblDG As DataTable
    Dim itemdrDG As DataRow
    Private ButtonPath1 As Drawing2D.GraphicsPath
    Private pt1, pt2 As PointF
    Private ButtonRect As Rectangle
#Region "DataGrid Dictionary Properties"
    Public allDictionaryColumns As Integer
    Public ChildFields() As String
    Public MasterFields() As String
    Public DictionaryDataGridForm As frmDG
    Public DictionaryGridColumns As GridColumnStylesCollection
    Public DictionaryGridWidth As Integer
    Public DictionaryGridHeight As Integer
    Public DictionaryGridBackgroundColor As Color
    Public DictionaryGridForeColor As Color
    Public DictionaryGridCaptionVisible As Boolean
    Public DictionaryGridCaptionText As String
    Public DictionaryGridCaptionBackColor As Color
    Public DictionaryGridCaptionFont As Font
    Public DictionaryGridCaptionForeColor As Color
    Public DictionaryGridAllowSorting As Boolean
    Public DictionaryGridBorderStyle As BorderStyle
    Public DictionaryGridColumnHeadersVisible As Boolean
    Public DictionaryGridRowHeadersVisible As Boolean
    Public DictionaryGridGridLineStyle As DataGridLineStyle
    Public DictionaryGridHeaderFont As Font
    Public DictionaryGridFont As Font
    Public DictionaryGridEnabled As Boolean
    Public DictionaryGridReadOnly As Boolean
    Public DictionaryGridSelectionBackColor As Color
    Public DictionaryGridSelectionForeColor As Color
    Public DictionaryGridParentRowsBackColor As Color
    Public DictionaryGridParentRowsForeColor As Color
    Public DictionaryGridRowsBackColor As Color
    Public DictionaryGridRowsForeColor As Color
    Public DictionaryGridGridLineColor As Color
    Public DictionaryGridColumnsHeaderBackColor As Color
    Public DictionaryGridColumnsHeaderForeColor As Color
    Public DictionaryGridAlternatingBackColor As Color
    Public DictionaryGridRowHeaderWidth As Integer
    Public HotKey As Keys
#End Region

    Private Structure DataGridComboBoxPropertyStruct
        Public Text As String
        Public DisplayMemberColor As Color
        Public ValueMemberColor As Color
        Public SearchComplete As Boolean
        Public counter1 As Integer
        Public StringLengthCounter As Integer
        Public DictionaryOpened As Boolean
        Public Sub New(ByVal Text As String)
            Me.Text = Text
        End Sub
    End Structure
    Private Structure DataGridComboBoxPropertyStructCount
        Public Value As Integer
        Public DisplayMemberColor As Color
        Public ValueMemberColor As Color
        Public SearchComplete As Boolean
        Public counter1 As Integer
        Public StringLengthCounter As Integer
        Public DictionaryOpened As Boolean
        Public Sub New(ByVal Value As Integer)
            Me.Value = Value
        End Sub
    End Structure
    Public Property ButtonColor() As Color
        Get
            Return _ButtonColor
        End Get
        Set(ByVal Value As Color)
            _ButtonColor = Value
            ButtonBrush = New SolidBrush(ButtonColor)
            Invalidate()
        End Set
    End Property
    Public Property BorderStyle() As BorderStyle
        Get
            Return bs
        End Get
        Set(ByVal Value As BorderStyle)
            bs = Value
        End Set
    End Property
    Private Sub DataGridComboBoxGotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim cb As ComboBox
        cb = CType(sender, ComboBox)
        If ReadTbl = False Then
            ReadTbl = True
            TblLoaded = CType(cb.DataSource, DataTable)
        End If
        tblCopy = TblLoaded.Copy
        AllDictionaryTblCopy = TblLoaded.Clone
    End Sub
    Private Sub DataGridComboBoxKeyUp(ByVal sender As Object, ByVal e As EventArgs)
        If SearchInList = True Then
            Dim property1 As DataGridComboBoxPropertyStruct
            Dim cb As ComboBox
            Dim CursorPos As Integer
            Try
                cb = CType(sender, ComboBox)
                With cb
                    property1.Text = .Text
                    CursorPos = .SelectionStart
                    If CursorPos <> 0 Then
                        SearchComplete = False
                        For SearchCounter.Value = 0 To TblLoaded.Rows.Count - 1
                            If CBool(IIf(CaseSensitiveSearch = True, Mid(TblLoaded.Rows(SearchCounter.Value).Item(.DisplayMember).ToString, 1, CursorPos) = Mid(property1.Text, 1, CursorPos), UCase(Mid(TblLoaded.Rows(SearchCounter.Value).Item(.DisplayMember).ToString, 1, CursorPos)) = UCase(Mid(property1.Text, 1, CursorPos)))) Then
                                .Text = TblLoaded.Rows(SearchCounter.Value).Item(.DisplayMember).ToString
                                .SelectionStart = CursorPos
                                SearchComplete = True
                                Exit For
                            End If
                        Next
                        If SearchComplete = False Then
                            .Text = Mid(property1.Text, 1, CursorPos - 1) & Mid(property1.Text, CursorPos + 1)
                            .SelectionStart = CursorPos - 1
                        End If
                    End If
                End With
            Catch ex As Exception
            End Try
        End If
    End Sub
    Public Sub DataGridComboBoxCallDictionary(ByVal box As System.Windows.Forms.ComboBox)
        Try
            Dim Counter As New DataGridComboBoxPropertyStructCount(0)
            Dim frm As frmDG
            Dim dvDG As DataView
            Dim dvmDG As DataViewManager
            For Counter.Value = 0 To TblLoaded.Rows.Count - 1
                If TblLoaded.Rows(Counter.Value).Item(box.DisplayMember).ToString = box.Text Then
                    Exit For
                End If
            Next
            DictionaryDataGridForm = New frmDG
            frm = DictionaryDataGridForm

            frm.DGColumns = DictionaryGridColumns
            frm.DGHeight = DictionaryGridHeight
            frm.DGWidth = DictionaryGridWidth
            frm.DGBackgroundColor = DictionaryGridBackgroundColor
            frm.DGForeColor = DictionaryGridForeColor
            frm.DGCaptionVisible = DictionaryGridCaptionVisible
            frm.DGCaptionText = DictionaryGridCaptionText
            frm.DGCaptionBackColor = DictionaryGridCaptionBackColor
            frm.DGCaptionFont = DictionaryGridCaptionFont
            frm.DGCaptionForeColor = DictionaryGridCaptionForeColor
            frm.DGAllowSorting = DictionaryGridAllowSorting
            frm.DGBorderStyle = DictionaryGridBorderStyle
            frm.DGColumnHeadersVisible = DictionaryGridColumnHeadersVisible
            frm.DGRowHeadersVisible = DictionaryGridRowHeadersVisible
            frm.DGGridLineStyle = DictionaryGridGridLineStyle
            frm.DGHeaderFont = DictionaryGridHeaderFont
            frm.DGFont = DictionaryGridFont
            frm.DGEnabled = DictionaryGridEnabled
            frm.DGReadOnly = DictionaryGridReadOnly
            frm.DGSelectionBackColor = DictionaryGridSelectionBackColor
            frm.DGSelectionForeColor = DictionaryGridSelectionForeColor
            frm.DGParentRowsBackColor = DictionaryGridParentRowsBackColor
            frm.DGParentRowsForeColor = DictionaryGridParentRowsForeColor
            frm.DGRowsBackColor = DictionaryGridRowsBackColor
            frm.DGRowsForeColor = DictionaryGridRowsForeColor
            frm.DGGridLineColor = DictionaryGridGridLineColor
            frm.DGColumnsHeaderBackColor = DictionaryGridColumnsHeaderBackColor
            frm.DGColumnsHeaderForeColor = DictionaryGridColumnsHeaderForeColor
            frm.DGAlternatingBackColor = DictionaryGridAlternatingBackColor
            frm.DGRowHeaderWidth = DictionaryGridRowHeaderWidth
            frm.DisplayMember = box.DisplayMember
            frm.ValueMember = box.ValueMember
            frm.allDictionaryColumns = allDictionaryColumns
            frm.ChildFields = ChildFields
            Dim FrmHeight As Integer = 250
            If SystemInformation.VirtualScreen.Height < 550 Then
                FrmHeight = CInt(SystemInformation.VirtualScreen.Height / 2 - 50)
            End If
            Dim ptBox As Point = box.Location
            frm.Top = box.PointToScreen(ptBox).Y - box.Top + box.Height
            If (SystemInformation.VirtualScreen.Height) - frm.Top <= FrmHeight Then
                frm.Top = box.PointToScreen(ptBox).Y - box.Top - FrmHeight
            End If
            frm.Left = box.PointToScreen(ptBox).X - box.Left
            If allDictionaryColumns = 0 Then
                frm.Width = box.Width + 15
            End If
            frm.Height = FrmHeight
            frm.Tbl = TblLoaded
            frm.StartRow = Counter.Value
            frm.ShowDialog()
            If Not ChildFields(0) = "" Then
                Try
                    Dim NoSelDic As System.Data.DataRowCollection
                    NoSelDic = TblLoaded.GetChanges.Rows()
                    If NoSelDic.Count > 0 Then
                        TblLoaded.AcceptChanges()
                        DataGridDG = CType(box.Parent, DataGrid)
                        Try
                            rcDatasetDG = CType(DataGridDG.DataSource, DataSet)
                            TblDG = rcDatasetDG.Tables(DataGridDG.DataMember.ToString)
                        Catch ex As Exception
                            Try
                                dvDG = CType(DataGridDG.DataSource, DataView)
                                TblDG = dvDG.Table
                            Catch ex2 As Exception
                                dvmDG = CType(DataGridDG.DataSource, DataViewManager)
                                TblDG = dvmDG.DataSet.Tables(DataGridDG.DataMember.ToString)
                            End Try
                        End Try
                        For Each itemdrDG In TblLoaded.Rows
                            Dim f As Integer = 0
                            Do
                                If ChildFields(f) = "" Then Exit Do
                                itemdrDG(ChildFields(f)) = TblDG.Rows(DataGridDG.CurrentRowIndex).Item(MasterFields(f))
                                f = f + 1
                            Loop Until f > 255
                        Next itemdrDG
                        TblLoaded.AcceptChanges()
                    End If
                Catch ex As Exception
                End Try
            End If
            box.Text = TblLoaded.Rows(frm.ReturnRow).Item(box.DisplayMember).ToString
            box.Refresh()
        Catch ex As Exception
        End Try
    End Sub

Private Sub DataGridComboBoxKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Try
        If e.KeyCode = HotKey Or e.Alt And e.KeyCode = (CType(HotKey, System.Int32) - Keys.Alt) Then
            Dim cb As ComboBox
            cb = CType(sender, ComboBox)
            DataGridComboBoxCallDictionary(cb)
        End If
    Catch ex As Exception
    End Try
End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        If BorderStyle <> System.Windows.Forms.BorderStyle.Fixed3D Then
            Dim ptArrow As PointF
            Dim g As Graphics
            Dim pn As Pen
            Select Case m.Msg
                Case 15
                    g = Me.CreateGraphics
                    pn = New Pen(Color.White, 2)
                    g.FillRectangle(SelectedInfoBrush, Me.ClientRectangle)
                    _ButtonColor = Color.LightBlue
                    ButtonRect = New Rectangle(Me.Width - 15, 3, 12, Me.Height - 6)
                    g.FillRectangle(ButtonBrush, ButtonRect)
                    ButtonPath1 = New Drawing2D.GraphicsPath
                    pt1 = New PointF(Me.Width - 13, CSng((Me.Height - 5) / 2))
                    pt2 = New PointF(Me.Width - 6, CSng((Me.Height - 5) / 2))
                    ptArrow = New PointF(Me.Width - 9, CSng((Me.Height + 2) / 2))
                    ButtonPath1.AddLine(pt1, pt2)
                    ButtonPath1.AddLine(pt2, ptArrow)
                    g.SmoothingMode = SmoothingMode.HighQuality
                    If Me.DroppedDown Then
                        NotSelectedInfoBrush = New SolidBrush(SystemColors.HighlightText)
                    Else
                        NotSelectedInfoBrush = New SolidBrush(SystemColors.ControlText)
                    End If
                    g.FillPath(NotSelectedInfoBrush, ButtonPath1)
            End Select
        End If
    End Sub
End Class
End Namespace
