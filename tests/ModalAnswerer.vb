''' <summary>
''' Answers the modal windows a job opens, as a person at the screen would: while it lives, each
''' modal form shown on the test's thread is handed once to the answer given, and the texts of the
''' messages (frmShowMessage) are kept in order.
''' </summary>
Public NotInheritable Class ModalAnswerer
    Implements IDisposable

    Private ReadOnly m_Timer As New Timer() With {.Interval = 20}
    Private ReadOnly m_Seen As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(answer As Action(Of Form))
        AddHandler m_Timer.Tick,
            Sub()
                For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If frm.Modal AndAlso frm.Visible AndAlso m_Seen.Add(frm) Then
                        If TypeOf frm Is frmShowMessage Then Messages.Add(CType(frm, frmShowMessage).rtbMessage.Text)
                        answer(frm)
                    End If
                Next
            End Sub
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
        m_Timer.Dispose()
    End Sub
End Class
