' Lets the operator choose default vendor, grower, field, label format and lot number, keep them
' in the app settings, and push them to the grader printers. On load, the three combo boxes are
' filled from database lookups, each with a blank first row, and preselected from the stored
' settings. Send checks the inputs, saves the settings, then after confirmation writes the values
' for both bays in one database update. It reloads the printer list and runs a background worker
' that sends product lists to each reachable printer while a modal waiting form shows progress.
' The worker's completion handler closes that form and ends this dialog with OK.
Imports System.ComponentModel
Imports System.Data.SqlClient

Public Class frmDefaultValues
    ''' <summary>
    ''' Created anew for each send and shared by the click handler and the worker's event handlers,
    ''' which check it for Nothing before touching it.
    ''' </summary>
    Private m_frmWatingStatus As frmWatingStatus
    ''' <summary>
    ''' Filled on the UI thread just before the worker starts and only read by DoWork, so it must be
    ''' assigned before RunWorkerAsync.
    ''' </summary>
    Private m_dtGraderPrinters As DataTable = New DataTable()

#Region "Load Form Data"
    Private Sub LoadGrowers()
        Dim dt As DataTable = clsDbSupplier.GetSuppliers
        Dim row As DataRow = dt.NewRow
        ' The blank row at index 0 is the "nothing chosen" entry; btnSend treats SelectedIndex 0
        ' as a missing selection. Only the first column of the new row is set.
        row(0) = ""
        dt.Rows.InsertAt(row, 0)

        cboGrowerID.DataSource = dt
        cboGrowerID.DisplayMember = "fldSupplierCode"
        cboGrowerID.ValueMember = "fldSupplierCode"
    End Sub

    Private Sub LoadFields()
        Dim dt As DataTable = clsDbCUSTOMER.GetCustomers
        Dim row As DataRow = dt.NewRow
        row(0) = ""
        dt.Rows.InsertAt(row, 0)

        cboFieldID.DataSource = dt
        cboFieldID.DisplayMember = "fldCustomerCode"
        cboFieldID.ValueMember = "fldCustomerCode"
    End Sub

    Private Sub LoadLabels()
        Dim dt As DataTable = clsDbxGraderLabels.GetGraderLabels
        Dim row As DataRow = dt.NewRow
        row(0) = ""
        dt.Rows.InsertAt(row, 0)

        cboLabelFormat.DataSource = dt
        cboLabelFormat.DisplayMember = "LabelName"
        cboLabelFormat.ValueMember = "LabelName"
    End Sub
#End Region

#Region "Control Event"
    Private Sub txtVendorID_Click(sender As Object, e As EventArgs) Handles txtVendorID.Click
        With txtVendorID
            Using frm As New frmKeypadNumeric("Please enter Vendor ID:", .Text, True)
                If (frm.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    .Text = CStr(frm.Value)
                End If
            End Using
        End With
    End Sub

    Private Sub txtLotNo_Click(sender As Object, e As EventArgs) Handles txtLotNo.Click
        With txtLotNo
            Using frm As New frmKeypadAlpha("Please enter Lot No:", .Text)
                If (frm.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    .Text = frm.Value
                End If
            End Using
        End With
    End Sub

    Private Sub frmDefaultValues_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            lblPleaseWait.Visible = False
            Application.DoEvents()

            txtVendorID.Text = g_strDefaultVendorID

            LoadGrowers()
            ' Assigning Text after binding selects the list item whose display text matches the
            ' stored default.
            cboGrowerID.Text = g_AppSettings.DefaultGrowerID

            LoadFields()
            cboFieldID.Text = g_AppSettings.DefaultFieldID

            LoadLabels()
            cboLabelFormat.Text = g_AppSettings.DefaultLabelName

            txtLotNo.Text = g_AppSettings.DefaultLotNo
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Try
            lblPleaseWait.Text = "Please Wait..."
            lblPleaseWait.Visible = True

            Dim strVendorID As String = txtVendorID.Text.Trim
            Dim strGrowerID As String = ""
            Dim strFieldID As String = ""
            Dim strLotNo As String = txtLotNo.Text.Trim
            Dim strLabelFormat As String = ""

            ' The vendor ID is only checked for being non-blank after trimming; its format is left
            ' to the keypad form.
            If (strVendorID.Length = 0) Then
                clsMethods.ShowMessage("Please enter Vendor ID!", "Information", False)
                Return
            End If

            If (cboGrowerID.SelectedIndex = 0) Then
                clsMethods.ShowMessage("Please select Grower ID!", "Information", False)
                Return
            End If

            If (cboFieldID.SelectedIndex = 0) Then
                clsMethods.ShowMessage("Please select Field ID!", "Information", False)
                Return
            End If

            If (cboLabelFormat.SelectedIndex = 0) Then
                clsMethods.ShowMessage("Please select Label Format!", "Information", False)
                Return
            End If

            '' Save New Values
            g_strDefaultVendorID = strVendorID
            strGrowerID = cboGrowerID.Text
            strFieldID = cboFieldID.Text
            strLabelFormat = cboLabelFormat.Text

            ' Settings are saved before the confirmation prompt, so answering No still keeps the
            ' new defaults locally while leaving the printers unchanged.
            g_AppSettings.DefaultVendorID = g_strDefaultVendorID
            g_AppSettings.DefaultGrowerID = strGrowerID
            g_AppSettings.DefaultFieldID = strFieldID
            g_AppSettings.DefaultLabelName = strLabelFormat
            g_AppSettings.DefaultLotNo = strLotNo
            g_AppSettings.SaveSettings()

            If (clsMethods.ShowMessage("Sending Default Values To All Printers!!!" + vbCrLf + vbCrLf + "Are you sure you want to continue?", "Information", True) = Windows.Forms.DialogResult.Yes) Then
                Dim arrParams As New List(Of System.Data.SqlClient.SqlParameter)
                ' The left and right bays receive identical values from the same five fields.
                arrParams.Add(New SqlParameter("@LeftBayVendorID", g_strDefaultVendorID))
                arrParams.Add(New SqlParameter("@LeftBayFieldID", strFieldID))
                arrParams.Add(New SqlParameter("@LeftBayGrowerID", strGrowerID))
                arrParams.Add(New SqlParameter("@LeftBayLabelName", strLabelFormat))
                arrParams.Add(New SqlParameter("@LeftBayLotNo", strLotNo))

                arrParams.Add(New SqlParameter("@RightBayVendorID", g_strDefaultVendorID))
                arrParams.Add(New SqlParameter("@RightBayFieldID", strFieldID))
                arrParams.Add(New SqlParameter("@RightBayGrowerID", strGrowerID))
                arrParams.Add(New SqlParameter("@RightBayLabelName", strLabelFormat))
                arrParams.Add(New SqlParameter("@RightBayLotNo", strLotNo))

                clsDbxGraderPrinters.UpdateDefaultValuesToAllPrinters(arrParams.ToArray)

                ' The printer list is read after the update so the worker iterates over current
                ' rows.
                m_dtGraderPrinters = clsDbxGraderPrinters.GetGraderPrinters()
                m_frmWatingStatus = New frmWatingStatus("Sending Sending Default Values To All Printers. Please wait...", bgWorkerSendToPrinter)
                bgWorkerSendToPrinter.RunWorkerAsync()
                ' ShowDialog blocks here until RunWorkerCompleted closes the waiting form. The
                ' worker is started first, so it is already running while the dialog is open; the
                ' Finally block then hides the label.
                m_frmWatingStatus.ShowDialog()
            End If

        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        Finally
            lblPleaseWait.Visible = False
        End Try
    End Sub

    Private Sub bgWorkerSendToPrinter_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgWorkerSendToPrinter.DoWork
        Dim cred As System.Net.NetworkCredential = New System.Net.NetworkCredential("user", "pass")
        Dim PrinterNo As String = ""
        ' With zero printers the loop body never runs, so the division by iTotalPrinters is never
        ' evaluated.
        Dim iTotalPrinters As Integer = m_dtGraderPrinters.Rows.Count

        Dim dtProductList As DataTable = New DataTable()
        For i As Integer = 0 To iTotalPrinters - 1
            Dim dr As DataRow = m_dtGraderPrinters.Rows(i)
            Dim GraderPrinterID As Integer = CInt(dr("GraderPrinterID"))
            Dim GraderPrinterIPAddress As String = CStr(dr("GraderPrinterIPAddress"))
            PrinterNo = CStr(dr("GraderPrinterNo"))

            ' Printers that do not answer a ping are skipped without a message, but progress still
            ' advances for them.
            If My.Computer.Network.Ping(GraderPrinterIPAddress) Then
                clsPrinterMethods.SendProductList(GraderPrinterIPAddress, GraderPrinterID)
            End If

            ' Progress is reported before the printer is counted as done, e.g. 4 printers give 0,
            ' 25, 50 and 75. ReportProgress throws unless the component has WorkerReportsProgress
            ' enabled.
            bgWorkerSendToPrinter.ReportProgress(Convert.ToInt32(i * (100 / iTotalPrinters)))
            System.Threading.Thread.Sleep(100)
        Next
    End Sub

    Private Sub bgWorkerSendToPrinter_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgWorkerSendToPrinter.ProgressChanged
        If Not m_frmWatingStatus Is Nothing Then
            ' Runs on the UI thread via the BackgroundWorker, so the progress bar can be set
            ' directly.
            m_frmWatingStatus.progressBar.Value = e.ProgressPercentage
        End If
    End Sub

    Private Sub bgWorkerSendToPrinter_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgWorkerSendToPrinter.RunWorkerCompleted
        If Not m_frmWatingStatus Is Nothing Then
            ' The message comes before the waiting form closes, as in frmMain.
            If e.Error IsNot Nothing Then
                ' On error this dialog's DialogResult is left unset, so the form stays open for
                ' another attempt.
                clsMethods.ShowMessage(e.Error.Message, "Error", False)
                m_frmWatingStatus.Close()
                m_frmWatingStatus.Dispose()
                Return
            End If
            ' DoWork never reports 100, so the bar is filled here.
            m_frmWatingStatus.progressBar.Value = 100
            m_frmWatingStatus.lblStatus.Text = "Completed!"
            ' DoEvents lets "Completed!" paint before the one-second sleep blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            m_frmWatingStatus.Dispose()
            m_frmWatingStatus.Close()
            ' Setting DialogResult on a modally shown form closes it and returns OK to the caller.
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closes the modal dialog without sending. Defaults already saved by an earlier Send are
        ' kept.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

End Class
