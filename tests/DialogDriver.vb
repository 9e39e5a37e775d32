''' <summary>
''' Acts in the modal dialogs that the code under test opens: each step waits, on the idle loop of
''' the open dialog, for the first visible form it matches, then runs once.
''' </summary>
Friend Class DialogDriver
    Implements IDisposable

    Private Failure As Exception
    Private ReadOnly Steps As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))

    Public Sub New()
        AddHandler Application.Idle, AddressOf OnIdle
    End Sub

    Public Sub [On](Of T As Form)(ByVal act As Action(Of T))
        Steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))( _
            Function(f) TypeOf f Is T, Sub(f) act(CType(f, T))))
    End Sub

    ''' <summary>Closes the next message box.</summary>
    Public Sub OnMessage()
        Steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))( _
            Function(f) f.GetType.Name.Contains("MessageBox"), Sub(f) f.Close()))
    End Sub

    Public ReadOnly Property Done() As Boolean
        Get
            Return Steps.Count = 0
        End Get
    End Property

    Private Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
        If Steps.Count = 0 Then Return
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso Steps.Peek.Key(f) Then
                Try
                    Steps.Dequeue().Value.Invoke(f)
                Catch ex As Exception
                    ' A failed step closes the dialogs, so that the test ends and reports it.
                    If Failure Is Nothing Then Failure = ex
                    Steps.Clear()
                    For Each open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToArray
                        open.Close()
                    Next
                End Try
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, AddressOf OnIdle
        If Not Failure Is Nothing Then Throw New Exception("A step in a dialog failed.", Failure)
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    Public Shared Sub Click(ByVal parent As Control, ByVal name As String)
        Find(Of XPButton)(parent, name).PerformClick()
    End Sub
End Class
