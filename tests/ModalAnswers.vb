' Test helper: answers the modal messages a test reaches. Each modal form that opens while it is
' in use gets the next reply in turn (OK when none is left), and the text it showed is kept in Seen.
' A reply is a DialogResult, or an Action(Of Form) that answers the form itself.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public NotInheritable Class ModalAnswers
    Implements IDisposable

    Private ReadOnly seenlist As New List(Of String)
    Private ReadOnly replies As Queue(Of Object)
    Private ReadOnly answered As New HashSet(Of Form)
    Private ReadOnly poller As Threading.Timer

    Public Sub New(ByVal ParamArray answers() As Object)
        replies = New Queue(Of Object)(answers)
        poller = New Threading.Timer(AddressOf Poll, Nothing, 100, 100)
    End Sub

    Public ReadOnly Property Seen As List(Of String)
        Get
            SyncLock seenlist
                Return New List(Of String)(seenlist)
            End SyncLock
        End Get
    End Property

    Private Sub Poll(ByVal state As Object)
        Dim forms As List(Of Form)
        Try
            forms = Application.OpenForms.Cast(Of Form)().ToList()
        Catch
            Exit Sub
        End Try
        For Each f As Form In forms
            SyncLock answered
                If Not f.Modal OrElse Not f.Visible OrElse answered.Contains(f) Then Continue For
                answered.Add(f)
            End SyncLock
            Dim reply As Object = DialogResult.OK
            SyncLock replies
                If replies.Count > 0 Then reply = replies.Dequeue()
            End SyncLock
            Dim target As Form = f
            target.BeginInvoke(New MethodInvoker(Sub()
                                                     SyncLock seenlist
                                                         seenlist.Add(AllText(target))
                                                     End SyncLock
                                                     If TypeOf reply Is Action(Of Form) Then
                                                         CType(reply, Action(Of Form))(target)
                                                     Else
                                                         target.DialogResult = CType(reply, DialogResult)
                                                     End If
                                                 End Sub))
        Next
    End Sub

    Private Shared Function AllText(ByVal c As Control) As String
        Dim s As String = c.Text
        For Each child As Control In c.Controls
            s &= vbLf & AllText(child)
        Next
        Return s
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        poller.Dispose()
    End Sub
End Class
