''' <summary>
''' Answers the modal windows a job opens, as a person at the screen would: while it lives, each
''' modal form shown on the test's thread is handed once to the answer given, and the texts of the
''' messages (frmShowMessage) are kept in order.
''' </summary>
Public NotInheritable Class ModalAnswerer
    Implements IDisposable

    ' The timer keeps the message loop turning; the forms are looked at when the loop is idle,
    ' which is never inside a Load that calls DoEvents, so a form is answered once it has loaded.
    Private ReadOnly m_Timer As New Timer() With {.Interval = 20}
    Private ReadOnly m_Seen As New HashSet(Of Form)
    Private ReadOnly m_Idle As EventHandler
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(answer As Action(Of Form))
        m_Idle =
            Sub()
                For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If frm.Modal AndAlso frm.Visible AndAlso m_Seen.Add(frm) Then
                        If TypeOf frm Is frmShowMessage Then Messages.Add(CType(frm, frmShowMessage).rtbMessage.Text)
                        ' Answered from the form's own message loop, not inside this handler, so
                        ' the windows that the answer opens are answered too.
                        Dim frmAnswered As Form = frm
                        frm.BeginInvoke(New MethodInvoker(Sub() answer(frmAnswered)))
                    End If
                Next
            End Sub
        AddHandler Application.Idle, m_Idle
        m_Timer.Start()
    End Sub

    ''' <summary>
    ''' Answers every message Yes (or No); other modal forms are left to the job.
    ''' </summary>
    Public Shared Function Answering(blnYes As Boolean) As ModalAnswerer
        Return New ModalAnswerer(
            Sub(frm)
                Dim msg = TryCast(frm, frmShowMessage)
                If msg Is Nothing Then Return
                If blnYes Then msg.btnOK.PerformClick() Else msg.btnNo.PerformClick()
            End Sub)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, m_Idle
        m_Timer.Dispose()
    End Sub
End Class
