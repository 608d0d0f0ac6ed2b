''' <summary>
''' Progress dialog for a background sync that keeps the caller's BackgroundWorker so Cancel can
''' request a stop after confirmation and then close itself.
''' </summary>
Public Class frmWatingStatus
    Private m_bgWorkerSyncData As System.ComponentModel.BackgroundWorker = Nothing

    Public Sub New(ByVal strFormTitle As String, ByVal bgWorkerSyncData As System.ComponentModel.BackgroundWorker)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_bgWorkerSyncData = bgWorkerSyncData
        Me.lblStatus.Text = strFormTitle
    End Sub

    Private Sub frmWatingStatus_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.progressBar.Minimum = 0
        Me.progressBar.Maximum = 100
        ' The bar starts empty on a 0 to 100 scale.
        Me.progressBar.Value = 0
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        If clsMethods.ShowMessage("Are you sure you want to stop it?", "Confirm...", True) = Windows.Forms.DialogResult.Yes Then
            ' CancelAsync only requests a stop, and the form closes without waiting for the worker
            ' to end.
            m_bgWorkerSyncData.CancelAsync()
            Me.Close()
            Me.Dispose()
        End If

    End Sub
End Class
