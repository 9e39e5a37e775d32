Namespace FenlaRen
Public Class frmFind
    Inherits System.Windows.Forms.Form


    Public Result As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            UpdateFindHistory("")
            UpdateReplaceHistory("")
            Me.cbxFind.Text = Common.CFG.sFind
            Me.cbxReplace.Text = Common.CFG.sReplace
            Me.chbMatch.Checked = Common.CFG.bMatchCase
            Me.chbUp.Checked = Common.CFG.bUp
            Me.Top = Common.CFG.nTop
            Me.Left = Common.CFG.nLeft
            If Me.Text = FenlaRen.Constants.mlTitleFind Then
                Me.Height = Me.btnReplaceAll.Top + Me.btnReplaceAll.Height + 7 + SystemInformation.CaptionHeight + (SystemInformation.Border3DSize.Height * 2)
                Me.Label2.Visible = False
                Me.cbxReplace.Visible = False
                Me.btnReplace.Image = AppImages.StringImage(AppImages.ReplGif)
                Me.btnReplaceAll.Visible = False
                Me.btnClose.Top = Me.btnReplace.Top + Me.btnReplace.Height + 7
            Else
                Me.Height = Me.btnClose.Top + Me.btnClose.Height + 7 + SystemInformation.CaptionHeight + (SystemInformation.Border3DSize.Height * 2)
            End If
        Catch ee As Exception
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        Try
            If Me.Text = FenlaRen.Constants.mlTitleFind Then
                Me.Text = FenlaRen.Constants.mlTitleReplace
                Me.Height = Me.btnClose.Top + Me.btnClose.Height * 2 + 14 + SystemInformation.CaptionHeight + (SystemInformation.Border3DSize.Height * 2)
                Me.Label2.Visible = True
                Me.btnReplace.Image = Nothing
                Me.cbxReplace.Visible = True
                Me.btnReplaceAll.Visible = True
                Me.btnReplaceAll.Top = Me.btnReplace.Top + Me.btnReplace.Height + 7
                Me.btnClose.Top = Me.btnReplace.Top + (Me.btnReplace.Height + 7) * 2
            Else
                Common.CFG.nCurItem = SearchReplace.wfOne
                If Common.CFG.sFind <> Me.cbxFind.Text Then UpdateFindHistory(Common.CFG.sFind) : Common.CFG.bRegIsF = False
                Common.CFG.sFind = Me.cbxFind.Text
                If Common.CFG.sReplace <> Me.cbxReplace.Text Then UpdateReplaceHistory(Common.CFG.sReplace)
                Common.CFG.sReplace = Me.cbxReplace.Text
                Common.CFG.nTop = Me.Top : Common.CFG.nLeft = Me.Left
                Result = False
                If Common.CFG.sFind <> String.Empty Then
                    Result = True
                    Me.Close()
                End If
                Common.CFG.bFindDlg = True
            End If
        Catch ee As Exception
        End Try
    End Sub

    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        Try
            Common.CFG.nCurItem = SearchReplace.wfAll
            If Common.CFG.sFind <> Me.cbxFind.Text Then UpdateFindHistory(Common.CFG.sFind) : Common.CFG.bRegIsF = False
            Common.CFG.sFind = Me.cbxFind.Text
            If Common.CFG.sReplace <> Me.cbxReplace.Text Then UpdateReplaceHistory(Common.CFG.sReplace)
            Common.CFG.sReplace = Me.cbxReplace.Text
            Common.CFG.nTop = Me.Top : Common.CFG.nLeft = Me.Left
            Result = False
            If Common.CFG.sFind <> String.Empty Then
                Result = True
                Me.Close()
            End If
            Common.CFG.bFindDlg = True
        Catch ee As Exception
        End Try
    End Sub

    Public Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            Common.CFG.nCurItem = SearchReplace.wfFind
            If Common.CFG.sFind <> Me.cbxFind.Text Then UpdateFindHistory(Common.CFG.sFind) : Common.CFG.bRegIsF = False
            Common.CFG.sFind = Me.cbxFind.Text
            Common.CFG.nTop = Me.Top : Common.CFG.nLeft = Me.Left
            Result = False
            If Common.CFG.sFind <> String.Empty Then
                Result = True
                Me.Close()
            End If
            Common.CFG.bFindDlg = True
        Catch ee As Exception
        End Try
    End Sub

    Private Sub cbxFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbxFind.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Me.btnFind.PerformClick()
            If e.KeyCode = Keys.Escape Then Me.btnClose.PerformClick()
        Catch ee As Exception
        End Try
    End Sub

    Private Sub cbxReplace_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbxReplace.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Me.btnReplace.PerformClick()
            If e.KeyCode = Keys.Escape Then Me.btnClose.PerformClick()
        Catch ee As Exception
        End Try
    End Sub

    Private Sub chbMatch_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMatch.CheckStateChanged
        Common.CFG.bMatchCase = Me.chbMatch.Checked
    End Sub

    Private Sub chbUp_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbUp.CheckStateChanged
        Common.CFG.bUp = Me.chbUp.Checked
    End Sub

    Private Function UpdateFindHistory(Optional ByVal sValue As String = "")
        Dim bListed As Boolean = False

        Try
            If sValue <> String.Empty Then
                bListed = InStr(Common.CFG.sFindList, sValue & " ^" & FenlaRen.Constants.msFindEntryEnd) > 0

                If Not bListed Then
                    Common.CFG.sFindList = sValue & " ^" & FenlaRen.Constants.sRn & Common.CFG.sFindList

                    Dim nMarkPos As Integer = 1
                    Dim nEntries As Integer = 1

                    While True
                        nMarkPos = InStr(nMarkPos + 3, Common.CFG.sFindList, "^", CompareMethod.Binary)
                        nEntries = nEntries + 1
                        If nMarkPos = 0 Or nEntries > 15 Then Exit While
                    End While

                    If nMarkPos > 0 And nEntries = 16 Then
                        Common.CFG.sFindList = Mid(Common.CFG.sFindList, 1, nMarkPos + 3)
                    End If
                End If
            End If
            'Update combo box
            Me.cbxFind.Items.Clear()
            Me.cbxFind.BeginUpdate()
            Dim nLineEnd As Integer = -2
            Dim nEntryStart As Integer = 0
            Do
                nEntryStart = nLineEnd + 3
                nLineEnd = InStr(nEntryStart, Common.CFG.sFindList, vbLf, CompareMethod.Binary)
                If nLineEnd = 0 Then Exit Do
                Me.cbxFind.Items.Add(Mid(Common.CFG.sFindList, nEntryStart, nLineEnd - nEntryStart - 2))
            Loop
            Me.cbxFind.EndUpdate()

        Catch ee As Exception
        End Try
    End Function

    Private Function UpdateReplaceHistory(Optional ByVal sValue As String = "")
        Dim bListed As Boolean = False

        Try
            If sValue <> String.Empty Then
                bListed = InStr(Common.CFG.sReplaceList, sValue & " ^" & FenlaRen.Constants.msReplaceEntryEnd) > 0

                If Not bListed Then
                    Common.CFG.sReplaceList = sValue & " ^" & FenlaRen.Constants.sRn & Common.CFG.sReplaceList

                    Dim nMarkPos As Integer = 1
                    Dim nEntries As Integer = 1

                    While True
                        nMarkPos = InStr(nMarkPos + 3, Common.CFG.sReplaceList, "^", CompareMethod.Binary)
                        nEntries = nEntries + 1
                        If nMarkPos = 0 Or nEntries > 15 Then Exit While
                    End While

                    If nMarkPos > 0 And nEntries = 16 Then
                        Common.CFG.sReplaceList = Mid(Common.CFG.sReplaceList, 1, nMarkPos + 3)
                    End If
                End If
            End If
            'Update combo box
            Me.cbxReplace.Items.Clear()
            Me.cbxReplace.BeginUpdate()
            Dim nLineEnd As Integer = -2
            Dim nEntryStart As Integer = 0
            Do
                nEntryStart = nLineEnd + 3
                nLineEnd = InStr(nEntryStart, Common.CFG.sReplaceList, vbLf, CompareMethod.Binary)
                If nLineEnd = 0 Then Exit Do
                Me.cbxReplace.Items.Add(Mid(Common.CFG.sReplaceList, nEntryStart, nLineEnd - nEntryStart - 2))
            Loop
            Me.cbxReplace.EndUpdate()

        Catch ee As Exception
        End Try
    End Function
End Class
End Namespace
