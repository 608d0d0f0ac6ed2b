' Main window that lists each grader printer as a ucGraderPrinter view holding left and right bay
' details, and offers buttons that open settings forms or run long jobs. Two BackgroundWorker jobs
' do the long work. One copies article names from the grader database into the printers' bay
' product codes. The other sends the operator list and product list to each printer that answers a
' ping. Each job is started from a click handler that then blocks on a modal waiting form: the
' worker's progress events fill that form's bar, and its completion handler closes it.
' LoadPrinterData rebuilds the panel from the database and runs again after any job or dialog that
' may change printer rows, while m_dtGraderPrinters holds whichever printer table was read last.
Imports System.Threading
Imports System.ComponentModel

Public Class frmMain
    ''' <summary>
    ''' Last printer table read; replaced both by LoadPrinterData on the UI thread and by the send
    ''' worker on its background thread.
    ''' </summary>
    Private m_dtGraderPrinters As New DataTable()
    ''' <summary>
    ''' Waiting form of the job now running; created per click, closed and disposed by the matching
    ''' RunWorkerCompleted handler, and checked for Nothing before use by the progress and
    ''' completion handlers.
    ''' </summary>
    Private m_frmWatingStatus As frmWatingStatus

    Private m_blnSendingProductList As Boolean = True

#Region "Printer Controls and Data Methods"

    ''' <summary>
    ''' Rebuilds the printer panel from a fresh database read: each row becomes one ucGraderPrinter
    ''' holding two clsGraderBayInfo objects that share the printer's ID, number and IP and differ
    ''' only in bay side and bay fields. An empty table leaves the panel empty and shows a prompt in
    ''' lblMsg instead.
    ''' </summary>
    Private Sub LoadPrinterData()
        m_dtGraderPrinters = clsDbxGraderPrinters.GetGraderPrinters()

        ' Remove all Grader Printer Items

        For intCntrPos As Integer = panPrinter.Controls.Count - 1 To 0 Step -1
            Dim ctrl As Control = panPrinter.Controls(intCntrPos)
            ctrl.Dispose()
        Next

        panPrinter.Controls.Clear()

        If m_dtGraderPrinters.Rows.Count > 0 Then
            lblMsg.Text = ""

            For Each dtRow As DataRow In m_dtGraderPrinters.Rows
                Dim GraderPrinterID As Integer = dtRow("GraderPrinterID")
                ' Concatenating with "" turns a DBNull column into an empty string, so missing
                ' printer or bay fields reach the bay info as "" instead of throwing.
                Dim GraderPrinterNo As String = dtRow("GraderPrinterNo") & ""
                Dim GraderPrinterIPAddress As String = dtRow("GraderPrinterIPAddress") & ""

                Dim LeftBayNo As String = dtRow("LeftBayNo") & ""
                Dim LeftBayProductCode As String = dtRow("LeftBayProductCode") & ""
                Dim LeftBayFieldID As String = dtRow("LeftBayFieldID") & ""
                Dim LeftBayGrowerID As String = dtRow("LeftBayGrowerID") & ""
                Dim LeftBayVendorID As String = dtRow("LeftBayVendorID") & ""
                Dim LeftBayLabelName As String = dtRow("LeftBayLabelName") & ""

                Dim RightBayNo As String = dtRow("RightBayNo") & ""
                Dim RightBayProductCode As String = dtRow("RightBayProductCode") & ""
                Dim RightBayFieldID As String = dtRow("RightBayFieldID") & ""
                Dim RightBayGrowerID As String = dtRow("RightBayGrowerID") & ""
                Dim RightBayVendorID As String = dtRow("RightBayVendorID") & ""
                Dim RightBayLabelName As String = dtRow("RightBayLabelName") & ""

                'clsGraderBayInfo
                Dim BayInfoLeft As New clsGraderBayInfo()
                BayInfoLeft.GraderPrinterID = GraderPrinterID
                BayInfoLeft.GraderPrinterNo = GraderPrinterNo
                BayInfoLeft.GraderPrinterIPAddress = GraderPrinterIPAddress
                BayInfoLeft.BayPosition = clsGraderBayInfo.BayPositions.Left

                BayInfoLeft.BayNo = LeftBayNo
                BayInfoLeft.BayProductCode = LeftBayProductCode
                BayInfoLeft.BayProductFieldID = LeftBayFieldID
                BayInfoLeft.BayProductGrowerID = LeftBayGrowerID
                BayInfoLeft.BayProductVendorID = LeftBayVendorID
                BayInfoLeft.BayProductLabelName = LeftBayLabelName


                Dim BayInfoRight As New clsGraderBayInfo()
                BayInfoRight.GraderPrinterID = GraderPrinterID
                BayInfoRight.GraderPrinterNo = GraderPrinterNo
                BayInfoRight.GraderPrinterIPAddress = GraderPrinterIPAddress
                BayInfoRight.BayPosition = clsGraderBayInfo.BayPositions.Right

                BayInfoRight.BayNo = RightBayNo
                BayInfoRight.BayProductCode = RightBayProductCode
                BayInfoRight.BayProductFieldID = RightBayFieldID
                BayInfoRight.BayProductGrowerID = RightBayGrowerID
                BayInfoRight.BayProductVendorID = RightBayVendorID
                BayInfoRight.BayProductLabelName = RightBayLabelName


                Dim ucGraderPrinterView As New ucGraderPrinter()
                ucGraderPrinterView.LeftBayInfo = BayInfoLeft
                ucGraderPrinterView.RightBayInfo = BayInfoRight

                ' A fresh GUID gives every view a distinct Name even when two rows carry the same
                ' printer number.
                ucGraderPrinterView.Name = Guid.NewGuid().ToString()

                panPrinter.Controls.Add(ucGraderPrinterView)
            Next
        Else
            lblMsg.Text = "There is no printer details, Please add it."
        End If

    End Sub

#End Region

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            lblMsg.Text = ""
            Me.Text = Application.ProductName & "   -   Version " & Application.ProductVersion

            ' Getting Printes Data
            LoadPrinterData()

            ' The start-up event is logged only when the printer load succeeded; an exception
            ' jumps to the message box and skips it.
            g_Logging.WriteEvent("Applicaion has been started", EventLogEntryType.Information)
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

#Region "Grader Data Pull and Send Data"

#Region "Pull Data From Grader Machine"

    Private Sub btnPullDataFromGraderMachine_Click(sender As Object, e As EventArgs) Handles btnPullDataFromGraderMachine.Click
        Try
            Dim msgRes As System.Windows.Forms.DialogResult = clsMethods.ShowMessage("Pulling Data From Grader Machine!!!" & vbNewLine & vbNewLine & "Are you sure you want to continue?", "Information", True)
            If msgRes = Windows.Forms.DialogResult.Yes Then
                m_frmWatingStatus = New frmWatingStatus("Pulling Data From Grader Machine. Please wait...", Me.bgWorkerPullData)
                ' The worker is started before ShowDialog because ShowDialog blocks this handler
                ' until the completion handler closes the waiting form; the worker's events arrive
                ' through the dialog's message loop.
                bgWorkerPullData.RunWorkerAsync()
                m_frmWatingStatus.ShowDialog()
            End If
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

#Region "BackgroundWorker for Pulling user data"

    ''' <summary>
    ''' For every grader row, writes the row's Nom_article1 value as the product code for the bay
    ''' whose number equals Numero, once as the left-bay parameter with True and once as the
    ''' right-bay parameter with False. Runs off the UI thread, so it touches no controls and
    ''' reports only through ReportProgress.
    ''' </summary>
    Private Sub bgWorkerPullData_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgWorkerPullData.DoWork
        Dim dTable As DataTable = clsDbSortie.GetGraders
        Dim intGraderCount As Integer = dTable.Rows.Count
        For i As Integer = 0 To intGraderCount - 1
            Dim dRow As DataRow = dTable.Rows(i)
            Dim strNumero As String = dRow("Numero").ToString
            Dim strNomArticle As String = dRow("Nom_article1").ToString

            clsDbxGraderPrinters.UpdateGraderPrinterByBayNo(strNumero, True, New SqlClient.SqlParameter("@LeftBayProductCode", strNomArticle))
            clsDbxGraderPrinters.UpdateGraderPrinterByBayNo(strNumero, False, New SqlClient.SqlParameter("@RightBayProductCode", strNomArticle))

            ' Progress is the share of rows already started: with 4 rows it reports 0, 25, 50 and
            ' 75, and the completion handler sets the final 100. With no rows the loop body never
            ' runs, so the division is never evaluated.
            bgWorkerPullData.ReportProgress(Convert.ToInt32(i * (100 / intGraderCount)))
            ' Each row adds a 100 ms pause, so 50 rows take at least five seconds.
            Thread.Sleep(100)
        Next
    End Sub

    Private Sub bgWorkerPullData_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgWorkerPullData.ProgressChanged
        If m_frmWatingStatus IsNot Nothing Then m_frmWatingStatus.progressBar.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork ends, whether by return or by exception. The panel is
    ''' reloaded before the error check, so rows updated before a failure are shown either way.
    ''' </summary>
    Private Sub bgWorkerPullData_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgWorkerPullData.RunWorkerCompleted
        If m_frmWatingStatus IsNot Nothing Then
            m_frmWatingStatus.lblStatus.Text = "Reloading Printer Data. Please Wait"
            ' DoEvents lets the new status text paint before LoadPrinterData blocks the UI thread.
            Application.DoEvents()
            LoadPrinterData()

            ' A worker that threw ends here too, with its exception in e.Error. The message is
            ' shown before the waiting form closes: under Mono, a waiting form closed before it
            ' has finished showing leaves its ShowDialog waiting.
            If e.Error IsNot Nothing Then
                clsMethods.ShowMessage(e.Error.Message, "Error", False)
                m_frmWatingStatus.Close()
                m_frmWatingStatus.Dispose()
                Return
            End If

            m_frmWatingStatus.progressBar.Value = 100
            m_frmWatingStatus.lblStatus.Text = "Completed!"
            Application.DoEvents()
            ' Holds "Completed!" on screen for one second, during which the UI thread, dialog
            ' included, does not respond.
            Thread.Sleep(1000)
            m_frmWatingStatus.Close()
            m_frmWatingStatus.Dispose()
        End If
    End Sub

#End Region

#End Region

#Region "Send Product List to Printers"

    Private Sub btnSendDataList_Click(sender As Object, e As EventArgs) Handles btnSendDataList.Click
        ' Send OperatorList and Product List to all the printers
        Dim msgRes As System.Windows.Forms.DialogResult = clsMethods.ShowMessage("Sending Data List To All Printers!!!" & vbNewLine & vbNewLine & "Are you sure you want to continue?", "Information", True)
        If msgRes = Windows.Forms.DialogResult.Yes Then
            m_blnSendingProductList = True
            m_frmWatingStatus = New frmWatingStatus("Sending Data To All Printers. Please wait...", Me.bgWorkerSendToPrinter)
            ' When the worker is still busy, nothing starts and the waiting form just created is
            ' never shown.
            If bgWorkerSendToPrinter.IsBusy <> True Then
                bgWorkerSendToPrinter.RunWorkerAsync()
                m_frmWatingStatus.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the printer panel only when the defaults form returns OK; any other result leaves
    ''' the panel as it was.
    ''' </summary>
    Private Sub btnSendDefaultValues_Click(sender As Object, e As EventArgs) Handles btnSendDefaultValues.Click
        Using frmDefaultV As New frmDefaultValues()
            If frmDefaultV.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoadPrinterData()
            End If
        End Using
    End Sub

#Region "BackgroundWorker for sending product list"


    ''' <summary>
    ''' For each printer row, sends the operator table and then that printer's product list to its
    ''' IP, skipping printers that do not answer a ping. The operator table is read once and sent
    ''' unchanged to every printer.
    ''' </summary>
    Private Sub bgWorkerSendToPrinter_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgWorkerSendToPrinter.DoWork

        Dim cc As New System.Net.NetworkCredential("user", "pass")
        Dim strPrinterNo As String = ""
        ' Refreshes the shared printer table from this background thread, so the rows sent are the
        ' current database rows rather than those last shown.
        m_dtGraderPrinters = clsDbxGraderPrinters.GetGraderPrinters()

        Dim intPrinterCount As Integer = m_dtGraderPrinters.Rows.Count

        ' Getting Operators
        Dim dTableOperator As New DataTable()
        dTableOperator = clsDbOPERATOR.GetOperatorListForPrinter()

        For intCntrPos As Integer = 0 To intPrinterCount - 1
            ' Declared inside the loop but outside Try so the Catch can name the printer whose
            ' send failed; a failure is logged and the loop moves on to the next printer.
            Dim strPrinterIP As String = ""
            Try
                Dim dRowGraderPtr As DataRow
                dRowGraderPtr = m_dtGraderPrinters.Rows(intCntrPos)

                Dim intGraderPtrID As Integer = dRowGraderPtr("GraderPrinterID")
                strPrinterIP = dRowGraderPtr("GraderPrinterIPAddress")
                strPrinterNo = dRowGraderPtr("GraderPrinterNo")

                ' Unreachable printers are skipped without a log entry but still advance the
                ' progress bar.
                If My.Computer.Network.Ping(strPrinterIP) Then
                    ' Sending Operator list
                    clsPrinterMethods.SendOperatorList(strPrinterIP, dTableOperator)
                    ' Sending Product List
                    clsPrinterMethods.SendProductList(strPrinterIP, intGraderPtrID)
                End If
                Threading.Thread.Sleep(100)
            Catch ex As Exception
                g_Logging.WriteEvent("Error in sending data to " & strPrinterIP & ": " & ex.Message, EventLogEntryType.Error)
            End Try

            ' Same formula as the pull job: with 5 printers it reports 0, 20, 40, 60 and 80.
            bgWorkerSendToPrinter.ReportProgress(Convert.ToInt32(intCntrPos * (100 / intPrinterCount)))
        Next

    End Sub

    Private Sub bgWorkerSendToPrinter_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgWorkerSendToPrinter.ProgressChanged
        If m_frmWatingStatus IsNot Nothing Then m_frmWatingStatus.progressBar.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Mirrors the pull job's completion handler but does not reload the printer panel.
    ''' </summary>
    Private Sub bgWorkerSendToPrinter_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgWorkerSendToPrinter.RunWorkerCompleted
        If m_frmWatingStatus IsNot Nothing Then
            ' Reading the printer or operator table throws outside the per-printer Try, and
            ' ends here with its exception in e.Error.
            If e.Error IsNot Nothing Then
                clsMethods.ShowMessage(e.Error.Message, "Error", False)
                m_frmWatingStatus.Close()
                m_frmWatingStatus.Dispose()
                Return
            End If
            m_frmWatingStatus.progressBar.Value = 100
            m_frmWatingStatus.lblStatus.Text = "Completed!"
            Application.DoEvents()
            Thread.Sleep(1000)
            m_frmWatingStatus.Close()
            m_frmWatingStatus.Dispose()
        End If
    End Sub

#End Region

#End Region

#End Region

#Region "Printers and Operators View Buttons"

    ''' <summary>
    ''' The panel is reloaded after the printer settings form closes, whatever result it returns.
    ''' </summary>
    Private Sub btnPrinterSetting_Click(sender As Object, e As EventArgs) Handles btnPrinterSetting.Click
        Using frmPrinterV As New frmPrinterView
            frmPrinterV.ShowDialog()

            LoadPrinterData()
        End Using
    End Sub

    ''' <summary>
    ''' Reloads the printer panel only after a Yes answer to the confirmation.
    ''' </summary>
    Private Sub btnRefreshPrinterList_Click(sender As Object, e As EventArgs)
        Dim msgRes As System.Windows.Forms.DialogResult = clsMethods.ShowMessage("Refresing Printer List!" & vbNewLine & vbNewLine & "Are you sure you want to continue?", "Information", True)
        If msgRes = Windows.Forms.DialogResult.Yes Then
            LoadPrinterData()
        End If
    End Sub

    Private Sub btnAssignOperatorRFID_Click(sender As Object, e As EventArgs) Handles btnAssignOperatorRFID.Click
        Using frmOpV As New frmOperatorView
            frmOpV.ShowDialog()
        End Using
    End Sub

#End Region

#Region "General Application Settings"

    Private Sub btnGeneralSetting_Click(sender As Object, e As EventArgs) Handles btnGeneralSetting.Click
        ' Settings open only when the keypad returns OK and its trimmed value equals
        ' g_AppSettings.AdminPassword; a wrong value shows an error, and a cancelled keypad does
        ' nothing.
        Using frmAdminKeyPad As New frmKeypadNumeric("Please enter Admin Pass:", "", True)

            Dim msgRes As System.Windows.Forms.DialogResult = frmAdminKeyPad.ShowDialog()
            If msgRes = Windows.Forms.DialogResult.OK Then
                Dim key As String = frmAdminKeyPad.Value.ToString.Trim
                If key = g_AppSettings.AdminPassword Then
                    Using frmSetting As New frmSettings()
                        frmSetting.ShowDialog()
                    End Using
                Else
                    clsMethods.ShowMessage("Invalid Admin Password!", "Error", False)
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Handles both the button and the menu item; Application.Exit raises FormClosing, so the close
    ''' is logged.
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click, ExitToolStripMenuItem.Click
        Dim msgRes As System.Windows.Forms.DialogResult = clsMethods.ShowMessage("Are you sure you want to exit it?", "Exit Application", True)
        If msgRes = Windows.Forms.DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Passes True to the connection form for the PCS database; only a Yes result restarts the
    ''' application, and any other result leaves it running as before.
    ''' </summary>
    Private Sub PCSDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PCSDatabaseToolStripMenuItem.Click
        Dim frmDB As New frmDatabaseConnection(True)
        If frmDB.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            clsMethods.ShowMessage("The application is going to restart now.", "Information", False)
            Application.Restart()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the PCS menu item, with False passed to the connection form for the grader
    ''' database.
    ''' </summary>
    Private Sub GraderDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraderDatabaseToolStripMenuItem.Click
        Dim frmDB As New frmDatabaseConnection(False)
        If frmDB.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            clsMethods.ShowMessage("The application is going to restart now.", "Information", False)
            Application.Restart()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Logs the close on each path that closes this form, including Application.Exit from the exit
    ''' handler.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        g_Logging.WriteEvent("Applicaion has been closed", EventLogEntryType.Information)
    End Sub

End Class
