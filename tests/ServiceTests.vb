''' <summary>
''' The import service (GraderWinService) started and stopped as mono-service does it, its passes,
''' its timer rules and its time server; and the windows' sends to the printers, which end at the
''' FTP component's licence refusal.
''' </summary>
Public Class ServiceTests
    Private Const m_constStrRefusal As String = "not unlocked"

    ''' <summary>
    ''' The service with its folders, log and time server port set to the test's own before
    ''' OnStart. The test runs the passes itself, so the one-second timer is held off after the
    ''' start and after each tick it is handed.
    ''' </summary>
    Private Class Service
        Inherits GraderWinService
        Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "pcsgi-svc-" & Guid.NewGuid().ToString("N"))

        Public Sub New(Optional scheduleType As clsSettings.SyncScheduleType = clsSettings.SyncScheduleType.Schedule, Optional intIntervalInMinute As Integer = 0, Optional strScheduleTime As String = "")
            g_AppSettings.DownloadedFolder = Path.Combine(Root, "Downloaded")
            g_AppSettings.ProccessedFolder = Path.Combine(Root, "Processed")
            g_AppSettings.FailedFolder = Path.Combine(Root, "Failed")
            g_AppSettings.LoggingFolder = Path.Combine(Root, "Logs")
            Using udp As New Net.Sockets.UdpClient(0)
                g_AppSettings.TimeServerPort = CType(udp.Client.LocalEndPoint, Net.IPEndPoint).Port
            End Using
            g_AppSettings.ScheduleType = scheduleType
            g_AppSettings.ScheduleIntervalInMinute = intIntervalInMinute
            g_AppSettings.ScheduleTime = strScheduleTime
            OnStart(New String() {})
            HoldTimer()
        End Sub

        Public Sub Tick(Optional blnHold As Boolean = True)
            GetType(GraderWinService).GetMethod("m_Timer_Elapsed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Me, New Object() {Nothing, Nothing})
            If blnHold Then HoldTimer()
        End Sub

        Public ReadOnly Property Timer As Timers.Timer
            Get
                Return CType(GetType(GraderWinService).GetProperty("m_Timer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Me), Timers.Timer)
            End Get
        End Property

        Private Sub HoldTimer()
            Timer.Enabled = False
        End Sub

        Public Sub StopService()
            OnStop()
        End Sub

        Public Sub StartService()
            OnStart(New String() {})
        End Sub

        Public Function Log() As String
            Return String.Concat(Directory.GetFiles(g_AppSettings.LoggingFolder).Select(Function(f) File.ReadAllText(f)))
        End Function

        Public Function FileIn(strFolder As String, strName As String) As Boolean
            Return File.Exists(Path.Combine(Root, strFolder, DateTime.Now.ToString("yyyyMMdd"), strName))
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            OnStop()
            MyBase.Dispose(disposing)
            Directory.Delete(Root, True)
        End Sub
    End Class

    ''' <summary>
    ''' Runs the action with the console captured and counts the licence refusals written to it.
    ''' </summary>
    Private Shared Function RefusalsDuring(action As Action) As Integer
        Dim twOld As TextWriter = Console.Out
        Dim sw As New StringWriter()
        Console.SetOut(sw)
        Try
            action()
        Finally
            Console.SetOut(twOld)
        End Try
        Return sw.ToString().Split(New String() {vbLf}, StringSplitOptions.None).Count(Function(s) s.Contains(m_constStrRefusal))
    End Function

    <Fact>
    Public Sub StartMakesTheFoldersAndTheTimeServerAnswersAnyDatagramWithUtcTicks()
        Using svc As New Service()
            Assert.True(Directory.Exists(g_AppSettings.DownloadedFolder) AndAlso Directory.Exists(g_AppSettings.ProccessedFolder) AndAlso Directory.Exists(g_AppSettings.FailedFolder))
            Assert.Contains("Grader Importing Service has been started", svc.Log())

            Using udp As New Net.Sockets.UdpClient()
                udp.Client.ReceiveTimeout = 5000
                udp.Send(New Byte() {1}, 1, "127.0.0.1", g_AppSettings.TimeServerPort)
                Dim ep As New Net.IPEndPoint(Net.IPAddress.Loopback, 0)
                Dim abReply() As Byte = udp.Receive(ep)
                Assert.Equal(8, abReply.Length)
                Assert.InRange(New DateTime(BitConverter.ToInt64(abReply, 0)), DateTime.UtcNow.AddSeconds(-5), DateTime.UtcNow)

                ' A tick during the stop leaves the timer off; a start after the stop turns it on
                ' and the time server answers again.
                svc.StopService()
                svc.Tick(False)
                Assert.False(svc.Timer.Enabled)
                svc.StartService()
                Assert.True(svc.Timer.Enabled)
                udp.Send(New Byte() {1}, 1, "127.0.0.1", g_AppSettings.TimeServerPort)
                Assert.Equal(8, udp.Receive(ep).Length)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PassTriesTheDownloadFromEachActivePrinterAndLogsTheLicenceRefusal()
        TestDatabase.Start()
        TestDatabase.AddPrinter("1", 1, 2, True)
        TestDatabase.AddPrinter("2", 1, 2, True)
        TestDatabase.AddPrinter("3", 1, 2, False)
        Using svc As New Service()
            svc.PerformProcessData()

            Dim astrLines() As String = svc.Log().Split(New String() {vbLf}, StringSplitOptions.None)
            Assert.Equal(2, astrLines.Count(Function(s) s.Contains("Download Transaction File Failed") AndAlso s.Contains(m_constStrRefusal)))
        End Using
    End Sub

    <Fact>
    Public Sub PassFilesEachSettledTransactionFileOnceAndMovesItByOutcome()
        TestDatabase.Start()
        Using svc As New Service()
            Dim strGood As String = "7|1001|P1|G1|3|GR1|F1|15/12/2025 08:00:00|4|15/12/2025 08:05:00|LOT1|PC1"
            Dim astrNames() As String = {"a.txt", "b.txt", "bad.txt", "new.txt"}
            Dim astrTexts() As String = {strGood, strGood, strGood.Replace("15/12/2025 08:00:00", "2025-12-15 8am"), strGood.Replace("1001", "1002")}
            For i As Integer = 0 To 3
                Dim strFile As String = Path.Combine(g_AppSettings.DownloadedFolder, astrNames(i))
                File.WriteAllText(strFile, astrTexts(i))
                If i < 3 Then File.SetLastAccessTime(strFile, DateTime.Now.AddMinutes(-1))
            Next
            g_AppSettings.LastSynced = ""

            svc.PerformProcessData()

            Dim dtPending As DataTable = TestDatabase.Query("PCS_DBC1", "SELECT LabelTransactionNo, ProductCode, PackedOnDate FROM xGraderPendingTransactions")
            Assert.Equal(1, dtPending.Rows.Count)
            Assert.Equal(1001L, CLng(dtPending.Rows(0)("LabelTransactionNo")))
            Assert.Equal("P1", dtPending.Rows(0)("ProductCode"))
            Assert.Equal(New DateTime(2025, 12, 15, 8, 0, 0), CDate(dtPending.Rows(0)("PackedOnDate")))
            Assert.True(svc.FileIn("Processed", "a.txt") AndAlso svc.FileIn("Processed", "b.txt") AndAlso svc.FileIn("Failed", "bad.txt"))
            Assert.Equal({"new.txt"}, Directory.GetFiles(g_AppSettings.DownloadedFolder).Select(Function(f) Path.GetFileName(f)).ToArray())
            Assert.NotEqual("", g_AppSettings.LastSynced)
            Assert.Equal(g_AppSettings.LastSynced, clsSettings.LoadSettings().LastSynced)
        End Using
    End Sub

    <Fact>
    Public Sub PassTurnsPendingRowsIntoBatchesAndTransactionsAndCountsFailures()
        TestDatabase.Start()
        Dim lngBatchID As Long = clsDbBatch.Insert(50, DateTime.Now, "50", "", False, 0, 0, 0, False, 0, 0, 0, True, 1, 0)
        Dim dPackedOn As New DateTime(2025, 12, 15, 8, 0, 0)
        ' Existing batch; the same transaction again; new batch; an operator code too big for the
        ' TRANSACTION row; retries used up.
        For Each aobjRow In {New Object() {50L, 2001L, 1, 0S}, New Object() {50L, 2001L, 1, 0S}, New Object() {60L, 2002L, 1, 0S}, New Object() {50L, 2003L, 70000, 2S}, New Object() {50L, 2004L, 1, 5S}}
            clsDbxGraderPendingTransactions.Insert(CLng(aobjRow(0)), CLng(aobjRow(1)), "P1", "G1", "GR1", "F1", "LOT1", CInt(aobjRow(2)), dPackedOn, 10, dPackedOn.AddDays(10), "PC1", "", False, CShort(aobjRow(3)), Nothing, Nothing, DateTime.Now)
        Next
        Using svc As New Service()
            svc.PerformProcessData()
        End Using

        Dim dtTransactions As DataTable = TestDatabase.Query("PCS_DBC1", "SELECT t.fldTransactionID, b.fldBatchID, b.fldBatchNo FROM [TRANSACTION] t JOIN Batch b ON t.fldBatchID = b.fldBatchID ORDER BY t.fldTransactionID")
        Assert.Equal(2, dtTransactions.Rows.Count)
        Assert.Equal({2001L, lngBatchID}, {CLng(dtTransactions.Rows(0)(0)), CLng(dtTransactions.Rows(0)(1))})
        Assert.Equal({2002L, 60L}, {CLng(dtTransactions.Rows(1)(0)), CLng(dtTransactions.Rows(1)(2))})
        Dim dtPending As DataTable = TestDatabase.Query("PCS_DBC1", "SELECT LabelTransactionNo, IsProcessed, NoOfRetries, DateProcessed, DateFailed FROM xGraderPendingTransactions ORDER BY LabelTransactionNo")
        Assert.Equal({True, True, True, False, False}, dtPending.Rows.Cast(Of DataRow).Select(Function(r) CBool(r("IsProcessed"))).ToArray())
        Assert.Equal({0, 0, 0, 3, 5}, dtPending.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("NoOfRetries"))).ToArray())
        Assert.Equal({False, False, False, True, True}, dtPending.Rows.Cast(Of DataRow).Select(Function(r) IsDBNull(r("DateProcessed"))).ToArray())
        Assert.Equal({True, True, True, False, True}, dtPending.Rows.Cast(Of DataRow).Select(Function(r) IsDBNull(r("DateFailed"))).ToArray())
    End Sub

    <Fact>
    Public Sub TimerTickRunsAPassOnlyWhenTheIntervalOrTheScheduleIsDue()
        TestDatabase.Start()
        Dim ciOld As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' LastSynced is written "dd/MM/yyyy hh:mm:ss tt" and read back in that form, also where
        ' the culture puts the month first.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Dim Ran = Function(svc As Service, dLastSynced As DateTime) As Boolean
                          Dim strBefore As String = dLastSynced.ToString("dd/MM/yyyy hh:mm:ss tt")
                          g_AppSettings.LastSynced = strBefore
                          svc.Tick()
                          Return g_AppSettings.LastSynced <> strBefore
                      End Function

            Using svc As New Service(clsSettings.SyncScheduleType.Interval, 0)
                Assert.True(Ran(svc, DateTime.Now))
            End Using
            Using svc As New Service(clsSettings.SyncScheduleType.Interval, 60)
                Assert.False(Ran(svc, DateTime.Now.AddMinutes(-30)))
                Assert.True(Ran(svc, DateTime.Now.AddMinutes(-61)))
                Assert.True(Ran(svc, New DateTime(2025, 1, 25, 8, 0, 0)))
            End Using

            If DateTime.Now.Second > 50 Then Threading.Thread.Sleep((61 - DateTime.Now.Second) * 1000)
            Using svc As New Service(clsSettings.SyncScheduleType.Schedule, 0, DateTime.Now.ToString("hh:mm tt"))
                Assert.False(Ran(svc, DateTime.Now))
                Assert.True(Ran(svc, DateTime.Now.AddDays(-1)))
            End Using
            Using svc As New Service(clsSettings.SyncScheduleType.Schedule, 0, DateTime.Now.AddMinutes(-2).ToString("hh:mm tt"))
                Assert.False(Ran(svc, DateTime.Now.AddDays(-1)))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ciOld
        End Try
    End Sub

    <Fact>
    Public Sub ListsAreNotSentWithoutOperatorsOrForAnInactivePrinter()
        TestDatabase.Start()
        Dim intInactive As Integer = TestDatabase.AddPrinter("1", 1, 2, False)
        Assert.Equal(0, RefusalsDuring(Sub() clsPrinterMethods.SendOperatorList("127.0.0.1", clsDbOPERATOR.GetOperatorListForPrinter())))
        Assert.Equal(0, RefusalsDuring(Sub() clsPrinterMethods.SendProductList("127.0.0.1", intInactive)))
    End Sub

    <Fact>
    Public Sub SendDataToAllPrintersSendsBothListsToEachActivePrinter()
        TestDatabase.Start()
        TestDatabase.AddOperator(7, "Ann", "A7", True)
        TestDatabase.AddPrinter("1", 1, 2, True)
        TestDatabase.AddPrinter("2", 1, 2, True)
        TestDatabase.AddPrinter("3", 1, 2, False)
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Using frm As New frmMain(), ans = ModalAnswerer.Answering(True)
            frm.Show()
            Assert.Equal(4, RefusalsDuring(Sub() frm.btnSendDataList.PerformClick()))
            Assert.True(frm.Enabled)

            ' A printer table that can't be read is shown as an error, not as completed.
            TestDatabase.Query("PCS_DBC1", "DROP TABLE [xGraderPrinters]")
            frm.btnSendDataList.PerformClick()
            Assert.StartsWith("clsDbxGraderPrinters.GetGraderPrinters: Error retrieving data", ans.Messages.Last())
            Assert.True(frm.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SendToPrinterSendsBothListsToThePrinter()
        TestDatabase.Start()
        TestDatabase.AddOperator(7, "Ann", "A7", True)
        Using frm As New frmPrinterAddEdit(TestDatabase.AddPrinter("1", 1, 2, True), False, True), ans = ModalAnswerer.Answering(True)
            frm.Show()
            Assert.Equal(2, RefusalsDuring(Sub() frm.btnSendToPrinter.PerformClick()))
            Assert.Single(ans.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAndSendSendsTheProductListToTheBaysPrinter()
        TestDatabase.Start()
        Dim intID As Integer = TestDatabase.AddPrinter("1", 1, 2, True)
        TestDatabase.Query("PCS_DBC1", "INSERT INTO Supplier (fldSupplierCode, fldSupplierActive) VALUES ('S1', 1)")
        TestDatabase.Query("PCS_DBC1", "INSERT INTO CUSTOMER (fldCustomerCode, fldCustomerName, fldCustomerActive) VALUES ('F1', 'Field', 1)")
        TestDatabase.Query("PCS_DBC1", "INSERT INTO xGraderLabels (LabelName, LabelFilePath) VALUES ('L1', '')")
        Using frm As New frmBayInformation() With {.BayInfo = New clsGraderBayInfo() With {.GraderPrinterID = intID, .GraderPrinterIPAddress = "127.0.0.1"}}, ans = ModalAnswerer.Answering(True)
            frm.Show()
            frm.cboFieldID.SelectedIndex = 1
            frm.cboGrowerID.SelectedIndex = 1
            frm.cboLabelFormat.SelectedIndex = 1
            Assert.Equal(1, RefusalsDuring(Sub() frm.btnSaveAndSend.PerformClick()))
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
    End Sub
End Class
