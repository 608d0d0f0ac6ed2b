' Runs as a Windows service that checks the schedule settings on a one-second timer and, when they
' allow, runs a sync pass in three stages. The first stage pulls transaction text files from each
' reachable grader printer into a downloaded folder. The second parses each settled file into a
' pending-transaction row and files the text under a dated processed or failed folder. The third
' turns each pending row into a batch and transaction record, then marks it processed or counts a
' retry. OnStart loads the folders, schedule and logger that every stage uses; the stopping flag
' set by OnStop ends each loop early and keeps the timer off.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class GraderWinService
    Inherits System.ServiceProcess.ServiceBase

    'UserService overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer container is disposed only on an explicit dispose, and the Finally still
        ' runs the base service cleanup if that throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bgwDownloadFiles = New System.ComponentModel.BackgroundWorker()
        Me.bgwProcessDownloadedFolder = New System.ComponentModel.BackgroundWorker()
        Me.bgwProcessPendingTransactions = New System.ComponentModel.BackgroundWorker()
        '
        'bgwDownloadFiles
        '
        Me.bgwDownloadFiles.WorkerReportsProgress = True
        Me.bgwDownloadFiles.WorkerSupportsCancellation = True
        '
        'bgwProcessDownloadedFolder
        '
        Me.bgwProcessDownloadedFolder.WorkerReportsProgress = True
        Me.bgwProcessDownloadedFolder.WorkerSupportsCancellation = True
        '
        'bgwProcessPendingTransactions
        '
        Me.bgwProcessPendingTransactions.WorkerReportsProgress = True
        Me.bgwProcessPendingTransactions.WorkerSupportsCancellation = True
        '
        'ValtatiaGraderImportingService
        '
        Me.ServiceName = "ValtatiaGraderImportingService"

    End Sub

    Friend WithEvents bgwDownloadFiles As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwProcessDownloadedFolder As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwProcessPendingTransactions As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Created in OnStart before the timer is enabled; every stage and the timer handler log
    ''' through it.
    ''' </summary>
    Private m_Logging As clsLogging
    Private m_strLoggingFolder As String
    Private m_strLoggingFileName As String = "Valtatia_GraderImporting_Log"
    ''' <summary>
    ''' Copied from the global settings in OnStart; the timer handler reads these copies, so
    ''' schedule changes take effect only after a restart, while LastSynced is read live from the
    ''' settings.
    ''' </summary>
    Private m_ScheduleType As clsSettings.SyncScheduleType
    Private m_intScheduleIntervalInMinute As Integer
    Private m_strScheduleTime As String
    ''' <summary>
    ''' Each of the three folder paths gets a trailing backslash in OnStart, so file names and dated
    ''' subfolder names are appended directly.
    ''' </summary>
    Private m_strDownloadedFolder As String = ""
    Private m_strProccessedFolder As String = ""
    Private m_strFailedFolder As String = ""
    Private m_tsTimeServer As clsTimeServer

    ''' <summary>
    ''' Ticks every second once OnStart enables it; Elapsed is raised on a thread-pool thread, not
    ''' on the service's control thread.
    ''' </summary>
    Private WithEvents m_Timer As System.Timers.Timer
    ''' <summary>
    ''' Set by OnStop and read between items by each processing loop and by the timer's Finally, so
    ''' a stop lets the current printer, file or row finish rather than breaking in mid-item.
    ''' </summary>
    Private m_blnServiceIsStopping As Boolean = False
    ''' <summary>
    ''' Starts the service
    ''' </summary>
    ''' <param name="args"></param>
    Protected Overrides Sub OnStart(ByVal args() As String)
        ' Add code that starts your service here
        m_blnServiceIsStopping = False
        m_strDownloadedFolder = g_AppSettings.DownloadedFolder & "\"
        m_strProccessedFolder = g_AppSettings.ProccessedFolder & "\"
        m_strFailedFolder = g_AppSettings.FailedFolder & "\"
        ' The folders are checked before the timer is enabled, because the first pass may start on
        ' the first tick.
        clsMethods.CheckDir(m_strDownloadedFolder)
        clsMethods.CheckDir(m_strProccessedFolder)
        clsMethods.CheckDir(m_strFailedFolder)
        m_ScheduleType = g_AppSettings.ScheduleType
        m_intScheduleIntervalInMinute = g_AppSettings.ScheduleIntervalInMinute
        m_strScheduleTime = g_AppSettings.ScheduleTime

        Me.m_strLoggingFolder = g_AppSettings.LoggingFolder
        m_Logging = New clsLogging(Me.m_strLoggingFolder, Me.m_strLoggingFileName)
        ' The timer object survives a stop and restart of the service, so it is created and given
        ' its one-second interval only on the first start.
        If m_Timer Is Nothing Then
            Me.m_Timer = New System.Timers.Timer
            Me.m_Timer.Interval = 1000
        End If
        Me.m_Timer.Enabled = True
        ' A time server that cannot be started is only logged; the service still starts and
        ' processes data without it.
        Try
            m_tsTimeServer = New clsTimeServer(g_AppSettings.TimeServerPort)
        Catch ex As Exception
            m_Logging.WriteEvent("Valtatia - Grader Importing Service. Failed to enable time server. Error " & ex.Message, EventLogEntryType.Error)
        End Try
        m_Logging.WriteEvent("Valtatia - Grader Importing Service has been started.", EventLogEntryType.Information)
    End Sub
    ''' <summary>
    ''' Handles When ever the service is stopped
    ''' </summary>
    Protected Overrides Sub OnStop()
        Try
            ' The flag is set before the timer is disabled so a pass already running stops at its
            ' next loop check and its Finally leaves the timer off; OnStop does not wait for that
            ' pass to end.
            m_blnServiceIsStopping = True
            If Not m_Timer Is Nothing Then m_Timer.Enabled = False
            If Not m_tsTimeServer Is Nothing Then m_tsTimeServer.Dispose()
            m_Logging.WriteEvent("Valtatia - Grader Importing Service has been stopped.", EventLogEntryType.Information)
        Catch ex As Exception
            m_Logging.WriteEvent("GraderWinService.OnStop. " & ex.Message, EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each stage has its own handler, so a failure in one is logged and the next still runs; the
    ''' two one-second pauses make every pass last at least two seconds, even with nothing to do.
    ''' </summary>
    Public Sub PerformProcessData()
        Try
            DownloadFiles()
        Catch ex As Exception
            m_Logging.WriteEvent("PerformProcessData.DownloadFiles(). " & ex.Message, EventLogEntryType.Error)
        End Try

        Try
            System.Threading.Thread.Sleep(1000)
            ProcessDownloadedFolder()
        Catch ex As Exception
            m_Logging.WriteEvent("PerformProcessData.ProcessDownloadedFolder(). " & ex.Message, EventLogEntryType.Error)
        End Try

        Try
            System.Threading.Thread.Sleep(1000)
            ProcessPendingTransactions()
        Catch ex As Exception
            m_Logging.WriteEvent("PerformProcessData.ProcessPendingTransactions(). " & ex.Message, EventLogEntryType.Error)
        End Try
    End Sub

    Private Sub DownloadFiles()
        Dim dtbPrinters As DataTable
        Try
            dtbPrinters = clsDbxGraderPrinters.GetGraderPrinters()
            If dtbPrinters.Rows.Count > 0 Then
                ' Each printer row is handled in its own Try, so a failing printer is logged and
                ' the remaining printers are still tried.
                For Each drPrinter As DataRow In dtbPrinters.Rows
                    Try
                        If m_blnServiceIsStopping Then
                            Exit For
                        End If
                        Dim intGraderPrinterID As Integer = CInt(drPrinter.Item("GraderPrinterID"))
                        Dim strIPAddress As String = drPrinter.Item("GraderPrinterIPAddress") & ""
                        ' Printers that do not answer the ping are skipped without logging for
                        ' this pass and tried again on the next.
                        If clsMethods.PingNetwork(strIPAddress) = True Then
                            clsPrinterMethods.DownloadTransactionFiles(strIPAddress, m_strDownloadedFolder, m_Logging)
                        End If

                    Catch ex As Exception
                        m_Logging.WriteEvent("DownloadFiles 1. " & ex.Message, EventLogEntryType.Error)
                    End Try
                Next
            End If
        Catch ex As Exception
            m_Logging.WriteEvent("DownloadFiles. " & ex.Message, EventLogEntryType.Error)
        End Try
    End Sub
    Private Sub ProcessDownloadedFolder()
        Try
            ' Only .txt files directly in the downloaded folder are taken, and the list is read
            ' once, so files that arrive during the pass wait for the next one.
            Dim strFileNames() As String = IO.Directory.GetFiles(m_strDownloadedFolder, "*.txt", IO.SearchOption.TopDirectoryOnly)
            ' The yyyyMMdd subfolder names are fixed at the start of the pass, so every file of
            ' one pass lands in the same day's folder even if the pass crosses midnight.
            Dim strProzessedFolder As String = m_strProccessedFolder & DateTime.Now.ToString("yyyyMMdd") & "\"
            Dim strFailedFolder As String = m_strFailedFolder & DateTime.Now.ToString("yyyyMMdd") & "\"
            For Each strFileName As String In strFileNames
                Dim file As New System.IO.FileInfo(strFileName)
                Try
                    If m_blnServiceIsStopping Then
                        Exit For
                    End If
                    ' A file whose last access time is within five seconds of now, in either
                    ' direction because of Math.Abs, is treated as still in use and left for a
                    ' later pass; the half-second sleep is paid for every file, skipped or not.
                    Dim ts As TimeSpan = DateTime.Now - file.LastAccessTime
                    System.Threading.Thread.Sleep(500)
                    If Math.Abs(ts.TotalSeconds) > 5 Then
                        Dim strGraderIID As String = ""
                        Dim strLabelTransactionNo As String = ""
                        Dim strProductCode As String = ""
                        Dim strGradeCode As String = ""
                        Dim strLabelSerialNo As String = ""
                        Dim strGrowerID As String = ""
                        Dim strFieldID As String = ""
                        Dim strPackedOn As String
                        Dim strOperatorCode As String = "0"
                        Dim strTransactionFinishTime As String

                        Dim dPackedOn As DateTime
                        Dim dTransactionFinishTime As DateTime
                        Dim strProcessingDate As String = ""
                        Dim strTransactionPC As String = ""


                        Using sr As New System.IO.StreamReader(strFileName)
                            'Process file
                            Dim strText As String = sr.ReadToEnd()
                            ' Line breaks are removed before splitting, so a record that wraps
                            ' still gives one field list; for example A|B, a line break, then C
                            ' becomes the fields A and BC.
                            strText = strText.Replace(vbCr & vbLf, "")
                            Dim strRawDatas() As String = strText.Split("|")
                            If strRawDatas.Length >= 7 Then
                                Dim intIndex As Integer = 0
                                strGraderIID = strRawDatas(intIndex).Trim '1 GraderID
                                intIndex += 1
                                strLabelTransactionNo = strRawDatas(intIndex).Trim '2 LabelTransactionNo
                                intIndex += 1
                                strProductCode = strRawDatas(intIndex).Trim '3 ProductCode
                                intIndex += 1
                                strGradeCode = strRawDatas(intIndex).Trim '4 GradeCode
                                intIndex += 1
                                strLabelSerialNo = strRawDatas(intIndex).Trim '5 LabelSerialNo
                                intIndex += 1
                                strGrowerID = strRawDatas(intIndex).Trim '6 GrowerIdCode
                                intIndex += 1
                                strFieldID = strRawDatas(intIndex).Trim '7 GrowerFieldCode
                                intIndex += 1
                                strPackedOn = strRawDatas(intIndex).Trim '8 PackedOn
                                intIndex += 1
                                strOperatorCode = strRawDatas(intIndex).Trim '9 OperatorCode
                                intIndex += 1
                                strTransactionFinishTime = strRawDatas(intIndex).Trim '10 TransactionFinishTime
                                intIndex += 1
                                strProcessingDate = strRawDatas(intIndex).Trim
                                intIndex += 1
                                strTransactionPC = strRawDatas(intIndex).Trim
                                intIndex += 1
                                ' Both dates must match day/month/four-digit-year with a 24-hour
                                ' time exactly; any other layout throws and sends the file to the
                                ' failed folder.
                                dPackedOn = DateTime.ParseExact(strPackedOn, "dd/MM/yyyy HH:mm:ss", Nothing) '8 PackedOn
                                dTransactionFinishTime = DateTime.ParseExact(strTransactionFinishTime, "dd/MM/yyyy HH:mm:ss", Nothing) '10 TransactionFinishTime
                            End If
                        End Using
                        ' The pending table is checked by label transaction number, so a file
                        ' whose number is already pending adds no row but is still moved to the
                        ' processed folder.
                        Dim dtbPendingTransactions As DataTable = clsDbxGraderPendingTransactions.GetDataTable(New SqlParameter("@LabelTransactionNo", strLabelTransactionNo))
                        If dtbPendingTransactions.Rows.Count = 0 Then
                            ' The numeric fields are converted only here, so a non-numeric grader
                            ' ID, transaction number, serial number or operator code throws and
                            ' the file goes to the failed folder.
                            clsDbxGraderPendingTransactions.Insert(CLng(strGraderIID), CLng(strLabelTransactionNo), strProductCode, strGradeCode, strGrowerID, strFieldID, strProcessingDate, CInt(strLabelSerialNo), dPackedOn, CInt(strOperatorCode), dTransactionFinishTime, strTransactionPC, "", False, CShort(0), Nothing, Nothing, Now)
                        End If

                        clsMethods.CheckDir(strProzessedFolder)
                        ' Copy with overwrite, then delete: a later file with the same name on the
                        ' same day replaces the earlier processed copy.
                        IO.File.Copy(strFileName, strProzessedFolder & file.Name, True)
                        clsMethods.DeleteFile(strFileName)
                    End If
                Catch ex As Exception
                    ' Any failure while reading, parsing or inserting moves the file to the dated
                    ' failed folder so it is not picked up again; if that move also fails, the
                    ' file stays in the downloaded folder for the next pass and both errors are
                    ' logged.
                    Try
                        clsMethods.CheckDir(strFailedFolder)
                        IO.File.Copy(strFileName, strFailedFolder & file.Name, True)
                        clsMethods.DeleteFile(strFileName)
                    Catch exFailed As Exception
                        m_Logging.WriteEvent("ProcessDownloadedFolder 1. " & exFailed.Message, EventLogEntryType.Error)
                    End Try
                    m_Logging.WriteEvent("ProcessDownloadedFolder 1. " & ex.Message, EventLogEntryType.Error)
                End Try
            Next
            Try
                ' LastSynced is stamped after every pass that lists the folder, even an empty or
                ' stopped one; the timer handler parses it back with the same dd/MM/yyyy hh:mm:ss
                ' tt pattern, so the two formats must stay equal.
                g_AppSettings.LastSynced = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt")
                g_AppSettings.SaveSettings()
            Catch ex As Exception
                m_Logging.WriteEvent("ProcessDownloadedFolder 2. " & ex.Message, EventLogEntryType.Error)
            End Try

        Catch ex As Exception
            m_Logging.WriteEvent("ProcessDownloadedFolder. " & ex.Message, EventLogEntryType.Error)
        End Try
    End Sub

    Private Sub ProcessPendingTransactions()
        Try
            ' Rows that have failed 5 times or more are not fetched again.
            Dim intMaxRetries As Integer = 5
            Dim strBatchNo As String = ""
            Dim strTransactionID As String = ""
            Dim strProductCode As String = ""
            Dim strGradeCode As String = ""
            Dim strOperatorCode As String = ""
            Dim strGrowerID As String = ""
            Dim strFieldID As String = ""
            Dim dPackedOn As DateTime
            Dim intExpiryOffset As Integer = 0
            Dim dBestBeforeDate As DateTime
            Dim strLotNo As String = ""
            Dim strTransactionPC As String = ""
            Dim gGraderTransactionID As Guid
            ' The batch and the transaction are each looked up before inserting, so a row rerun
            ' after a partial failure does not create a second batch or transaction.
            Dim dtbPendingTransactions As DataTable = clsDbxGraderPendingTransactions.GetPendingTransactions(intMaxRetries)
            For Each drPendingTransaction As DataRow In dtbPendingTransactions.Rows
                If m_blnServiceIsStopping Then
                    Exit For
                End If
                ' -1 means the row's retry count has not been read yet; only a failure after that
                ' column is read updates the row, which also ensures gGraderTransactionID belongs
                ' to this row and not the previous one.
                Dim intNoOfRetries As Integer = -1
                Try
                    gGraderTransactionID = CType(drPendingTransaction.Item("GraderTransactionID"), Guid)
                    strBatchNo = CStr(drPendingTransaction.Item("BatchNo"))
                    strTransactionID = CStr(drPendingTransaction.Item("LabelTransactionNo")) 'LabelTransactionNo
                    strProductCode = CStr(drPendingTransaction.Item("ProductCode")) 'ProductCode
                    strGradeCode = CStr(drPendingTransaction.Item("GradeCode")) 'GradeCode
                    strGrowerID = CStr(drPendingTransaction.Item("GrowerID")) 'GrowerID
                    strFieldID = CStr(drPendingTransaction.Item("FieldID")) 'FieldID
                    strOperatorCode = CStr(drPendingTransaction.Item("OperatorCode")) 'OperatorCode
                    dPackedOn = CDate(drPendingTransaction.Item("PackedOnDate")) 'PackedOnDate
                    intExpiryOffset = CInt(drPendingTransaction.Item("ExpiryOffset")) 'ExpiryOffset
                    dBestBeforeDate = CDate(drPendingTransaction.Item("BestBeforeDate")) 'BestBeforeDate
                    strLotNo = CStr(drPendingTransaction.Item("LotNo")) 'LotNo
                    strTransactionPC = CStr(drPendingTransaction.Item("TransactionPC")) 'TransactionPC
                    intNoOfRetries = CInt(drPendingTransaction.Item("NoOfRetries"))
                    Dim BatchID As Long = 0
                    Dim dtbBatchs As DataTable = clsDbBatch.GetDataTable(New SqlParameter("@fldBatchNo", strBatchNo))
                    If dtbBatchs.Rows.Count > 0 Then
                        BatchID = CLng(dtbBatchs.Rows(0).Item("fldBatchID"))
                    Else
                        ' A missing batch is created from the batch number itself, converted to a
                        ' number and dated with the row's packed-on time; a non-numeric batch
                        ' number throws and counts as a failed attempt.
                        BatchID = clsDbBatch.Insert(CLng(strBatchNo), dPackedOn, strBatchNo, "", False, CShort(0), 0, 0, False, 0, 0, 0, True, strOperatorCode, 0)
                    End If

                    Dim dtbTRANSACTION As DataTable = clsDbTRANSACTION.GetDataTable(New SqlParameter("@fldTransactionID", strTransactionID))
                    ' If the transaction already exists, nothing is inserted, but the pending row
                    ' is still marked processed.
                    If dtbTRANSACTION.Rows.Count = 0 Then
                        clsDbTRANSACTION.InsertTransaction(CLng(strTransactionID), strProductCode, strGradeCode, True, "", dPackedOn, intExpiryOffset, dBestBeforeDate, 1, 0, False, CShort(strOperatorCode), True, strTransactionPC, BatchID, strGrowerID, strFieldID, strLotNo)
                    End If
                    'Update GraderPendingTransaction
                    Dim paramInfoList As New List(Of SqlParameter)
                    ' The pending row is flagged processed, with the current time, only after the
                    ' batch and transaction steps have succeeded.
                    paramInfoList.Add(New SqlParameter("@IsProcessed", True))
                    paramInfoList.Add(New SqlParameter("@DateProcessed", Now))
                    clsDbxGraderPendingTransactions.Update(gGraderTransactionID, paramInfoList.ToArray())
                Catch ex As Exception
                    If intNoOfRetries > -1 Then
                        ' The stored count rises by one per failed pass; for example, a row read
                        ' with 4 is saved as 5 and, by the rule noted above, is not fetched again.
                        intNoOfRetries += 1
                        Dim paramInfoList As New List(Of SqlParameter)
                        paramInfoList.Add(New SqlParameter("@NoOfRetries", intNoOfRetries))
                        paramInfoList.Add(New SqlParameter("@DateFailed", Now))
                        clsDbxGraderPendingTransactions.Update(gGraderTransactionID, paramInfoList.ToArray())
                    End If
                    m_Logging.WriteEvent("ProcessPendingTransactions. 1 - " & ex.Message, EventLogEntryType.Error)
                End Try
            Next
        Catch ex As Exception
            m_Logging.WriteEvent("ProcessPendingTransactions. " & ex.Message, EventLogEntryType.Error)
        End Try
    End Sub

    Private Sub m_Timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles m_Timer.Elapsed
        Try
            ' The timer is off while a run is in progress and is turned back on in Finally unless
            ' the service is stopping. A long run therefore never overlaps the next one-second
            ' tick, and an exception cannot leave the timer stopped.
            Me.m_Timer.Enabled = False
            Dim blnCanProcessData As Boolean = False
            ' With a zero interval, every tick may start a pass; otherwise a pass starts once the
            ' interval has passed since LastSynced, which is stamped after the folder stage, not
            ' at the end of the pass. For example, interval 15 with a last sync at 10:00:20 starts
            ' on the first tick from 10:15:20.
            If m_ScheduleType = Valtatia.PCSGraderInterface.clsSettings.SyncScheduleType.Interval Then
                If m_intScheduleIntervalInMinute = 0 Then
                    blnCanProcessData = True
                Else
                    Dim dLastSynced As DateTime = DateTime.ParseExact(g_AppSettings.LastSynced, "dd/MM/yyyy hh:mm:ss tt", Nothing)
                    If (DateTime.Now - dLastSynced).TotalMinutes >= m_intScheduleIntervalInMinute Then
                        blnCanProcessData = True
                    End If
                End If
            ElseIf m_ScheduleType = Valtatia.PCSGraderInterface.clsSettings.SyncScheduleType.Schedule Then
                ' Schedule mode compares the clock as hh:mm tt text with the configured time, so
                ' the setting must use the same 12-hour form, such as 07:30 PM; the date test
                ' allows at most one pass per calendar day, because that pass stamps today's date
                ' into LastSynced.
                Dim strCurrentTime As String = DateTime.Now.ToString("hh:mm tt")
                Dim dLastSynced As DateTime = DateTime.ParseExact(g_AppSettings.LastSynced, "dd/MM/yyyy hh:mm:ss tt", Nothing)
                If strCurrentTime = Me.m_strScheduleTime And DateTime.Now.ToString("dd/MM/yyyy") <> dLastSynced.ToString("dd/MM/yyyy") Then
                    blnCanProcessData = True
                End If
            End If

            If blnCanProcessData = True Then
                Me.PerformProcessData()
            End If
        Catch ex As Exception
            m_Logging.WriteEvent("m_Timer_Elapsed. " & ex.Message, EventLogEntryType.Error)
        Finally
            Me.m_Timer.Enabled = Not m_blnServiceIsStopping
        End Try
    End Sub


End Class
