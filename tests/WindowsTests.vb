Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Each window's job done as a person would: the form opened as the program opens it, its
''' controls set and its buttons clicked, the questions it asks answered by ModalAnswerer.
''' </summary>
Public Class WindowsTests

    <Fact>
    Public Sub PrinterAddRefusesAnEmptyNameThenSavesAndSearchFindsByPartOfTheName()
        TestDatabase.Start()
        TestDatabase.AddPrinter("17", 3, 4, False)
        TestDatabase.AddPrinter("8", 5, 6)
        Using frmView As New frmPrinterView()
            frmView.Show()
            Using ans = Answering(Of frmPrinterAddEdit)(
                Sub(frm)
                    frm.txtPrinterIPAdderss.Text = "127.0.0.1" : frm.txtLeftBayNo.Text = "1" : frm.txtRightBayNo.Text = "2"
                    frm.btnSave.PerformClick()
                    frm.txtPrinterName.Text = "7"
                    frm.btnSave.PerformClick()
                End Sub)
                frmView.btnAddNewPrinter.PerformClick()
                Assert.Equal({"Please enter Printer Name!", "Saved Successfully!"}, ans.Messages)
            End Using
            Dim dt As DataTable = TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderPrinters] WHERE [GraderPrinterNo] = '7'")
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal({"127.0.0.1", "1", "2", "True"}, {dt.Rows(0)("GraderPrinterIPAddress"), dt.Rows(0)("LeftBayNo"), dt.Rows(0)("RightBayNo"), dt.Rows(0)("IsActive")}.Select(Function(o) o.ToString()))

            ' The view reloaded after the add; a search matches inactive printers too.
            Assert.Equal("3", frmView.lblTotalRecords.Text)
            frmView.txtPrinterName.Text = " 7 "
            frmView.btnSearch.PerformClick()
            Assert.Equal({"7", "17"}, GridValues(frmView.dgMain, "GraderPrinterNo"))
        End Using
    End Sub

    <Fact>
    Public Sub PrinterGridEditButtonSavesChangesAndDeleteButtonRemovesOnlyOnYes()
        TestDatabase.Start()
        Dim intID As Integer = TestDatabase.AddPrinter("1", 1, 2)
        Using frmView As New frmPrinterView()
            frmView.Show()
            frmView.btnSearch.PerformClick()
            Using Answering(Of frmPrinterAddEdit)(
                Sub(frm)
                    frm.txtRightBayNo.Text = "5"
                    frm.btnSave.PerformClick()
                End Sub)
                ClickCellButton(frmView.dgMain, "colEdit", 0)
            End Using
            Dim row As DataRow = TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderPrinters] WHERE [GraderPrinterID] = @p1", "@p1", intID).Rows(0)
            Assert.Equal({"1", "127.0.0.1", "1", "5"}, {row("GraderPrinterNo"), row("GraderPrinterIPAddress"), row("LeftBayNo"), row("RightBayNo")}.Select(Function(o) o.ToString()))

            Using ModalAnswerer.Answering(False)
                ClickCellButton(frmView.dgMain, "colDelete", 0)
            End Using
            Assert.Equal(1, TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderPrinters]").Rows.Count)
            Using ModalAnswerer.Answering(True)
                ClickCellButton(frmView.dgMain, "colDelete", 0)
            End Using
            Assert.Equal(0, TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderPrinters]").Rows.Count)
            Assert.Equal("0", frmView.lblTotalRecords.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OperatorSearchFindsByNameOrTagAndEditRefusesATagAnotherOperatorHolds()
        TestDatabase.Start()
        TestDatabase.AddOperator(1, "ANNA SMITH", "TAG-A", True)
        TestDatabase.AddOperator(2, "BEN ANDERS", Nothing, True)
        TestDatabase.AddOperator(3, "OLD HAND", "TAG-X", False)
        Using frmView As New frmOperatorView()
            frmView.Show()
            frmView.txtOperatorName.Text = "AN"
            frmView.btnSearch.PerformClick()
            Assert.Equal({"ANNA SMITH", "BEN ANDERS"}, GridValues(frmView.dgMain, "fldOperatorName"))
            frmView.txtOperatorName.Text = "TAG-A"
            frmView.btnSearch.PerformClick()
            Assert.Equal({"ANNA SMITH"}, GridValues(frmView.dgMain, "fldOperatorName"))

            frmView.txtOperatorName.Text = "BEN"
            frmView.btnSearch.PerformClick()
            Using ans = Answering(Of frmOperatorEdit)(
                Sub(frm)
                    For Each strTag As String In {"TAG-X", "TAG-A", "TAG-B"}
                        frm.txtRFIDTag.Text = strTag
                        frm.btnSave.PerformClick()
                    Next
                End Sub)
                ClickCellButton(frmView.dgMain, "colEdit", 0)
                Assert.Equal({"This RFID Tag is already assigned to OLD HAND!", "This RFID Tag is already assigned to ANNA SMITH!"}, ans.Messages)
            End Using
            Assert.Equal({"TAG-B"}, GridValues(frmView.dgMain, "fldOperatorMSAGraderCode"))
        End Using
        Assert.Equal({"TAG-A", "TAG-B", "TAG-X"}, TestDatabase.Query("PCS_DBC1", "SELECT [fldOperatorMSAGraderCode] FROM [OPERATOR] ORDER BY [fldOperatorCode]").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
    End Sub

    <Fact>
    Public Sub PullDataWritesEachGraderArticleToTheBaysNumberedAsItsNumero()
        TestDatabase.Start()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        TestDatabase.AddPrinter("1", 1, 2)
        TestDatabase.AddPrinter("2", 3, 1)
        TestDatabase.Query("PCS_DBC1", "UPDATE [xGraderPrinters] SET [LeftBayProductCode] = 'OLD'")
        For Each strArticle As String In {"APPLE", "PEAR", ""}
            TestDatabase.Query("ArticleSortie", "INSERT INTO [Sortie] ([Nom_article1]) VALUES (@p1)", "@p1", strArticle)
        Next
        Using ans = ModalAnswerer.Answering(True), frm As New frmMain()
            frm.Show()
            frm.btnPullDataFromGraderMachine.PerformClick()
            Assert.Equal("APPLE", frm.panPrinter.Controls.OfType(Of ucGraderPrinter).First().lblLeftGraderProductCode.Text)
            Assert.True(frm.Enabled)

            ' A grader table that can't be read is shown as an error, not as completed.
            TestDatabase.Query("ArticleSortie", "DROP TABLE [Sortie]")
            frm.btnPullDataFromGraderMachine.PerformClick()
            Assert.StartsWith("clsDbSortie.GetGraders: Error retrieving data", ans.Messages.Last())
            Assert.True(frm.Enabled)
        End Using
        Dim dt As DataTable = TestDatabase.Query("PCS_DBC1", "SELECT [LeftBayProductCode], [RightBayProductCode] FROM [xGraderPrinters] ORDER BY [GraderPrinterNo]")
        Assert.Equal({"APPLE", "PEAR", "OLD", "APPLE"}, dt.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray).Select(Function(o) o.ToString()))
    End Sub

    <Fact>
    Public Sub DefaultValuesAreKeptAndWrittenToBothBaysOfEveryPrinterThenSent()
        TestDatabase.Start()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        AddLookups()
        TestDatabase.AddPrinter("1", 1, 2)
        TestDatabase.AddPrinter("2", 3, 4, False)
        Dim twConsole As TextWriter = Console.Out
        Dim swConsole As New StringWriter()
        Console.SetOut(swConsole)
        Try
            Using ans = ModalAnswerer.Answering(True), frm As New frmDefaultValues()
                frm.Show()
                frm.txtVendorID.Text = "55"
                frm.txtLotNo.Text = "LOT9"
                frm.cboGrowerID.SelectedIndex = 1 : frm.cboFieldID.SelectedIndex = 1 : frm.cboLabelFormat.SelectedIndex = 1
                frm.btnSend.PerformClick()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
            End Using
            ' A product table that can't be read fails the send at once; the error is shown.
            TestDatabase.Query("PCS_DBC1", "DROP TABLE [PRODUCT]")
            Using ans = ModalAnswerer.Answering(True), frm As New frmDefaultValues()
                frm.Show()
                frm.btnSend.PerformClick()
                Assert.StartsWith("clsDbPRODUCT.GetProductForSendingData: Error retrieving data", ans.Messages.Last())
            End Using
        Finally
            Console.SetOut(twConsole)
        End Try
        Assert.Equal({"55", "G1", "F1", "L1", "LOT9"}, {g_strDefaultVendorID, g_AppSettings.DefaultGrowerID, g_AppSettings.DefaultFieldID, g_AppSettings.DefaultLabelName, g_AppSettings.DefaultLotNo})
        For Each row As DataRow In TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderPrinters]").Rows
            For Each strSide As String In {"Left", "Right"}
                Assert.Equal({"55", "G1", "F1", "L1", "LOT9"}, {"VendorID", "GrowerID", "FieldID", "LabelName", "LotNo"}.Select(Function(s) row(strSide & "Bay" & s).ToString()))
            Next
        Next
        ' The active printer's product list went as far as the FTP component, whose licence refuses.
        Assert.Contains("not unlocked", swConsole.ToString())
    End Sub

    <Fact>
    Public Sub BayInformationFromTheMainWindowIsSavedForItsOwnSideOnly()
        TestDatabase.Start()
        AddLookups()
        Dim intID As Integer = TestDatabase.AddPrinter("1", 1, 2)
        g_strDefaultVendorID = "55"
        Using ans = Answering(Of frmBayInformation)(
            Sub(frm)
                frm.cboGrowerID.SelectedIndex = 1 : frm.cboFieldID.SelectedIndex = 1 : frm.cboLabelFormat.SelectedIndex = 1
                frm.btnSaveAndSend.PerformClick()
            End Sub), frmM As New frmMain()
            frmM.Show()
            Dim uc As ucGraderPrinter = frmM.panPrinter.Controls.OfType(Of ucGraderPrinter).Single()
            Raise(uc.grpRightBay, "OnClick", EventArgs.Empty)
            Assert.Equal({"G1", "F1", "55", "L1"}, {uc.lblRightGrowerID.Text, uc.lblRightFieldID.Text, uc.lblRightVendorID.Text, uc.lblRightLabelName.Text})
            Assert.Equal("", uc.lblLeftGrowerID.Text)
        End Using
        Dim row As DataRow = TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderPrinters] WHERE [GraderPrinterID] = @p1", "@p1", intID).Rows(0)
        Assert.Equal({"G1", "F1", "55", "L1"}, {"GrowerID", "FieldID", "VendorID", "LabelName"}.Select(Function(s) row("RightBay" & s).ToString()))
        Assert.Equal({"", "", "", ""}, {"GrowerID", "FieldID", "VendorID", "LabelName"}.Select(Function(s) row("LeftBay" & s).ToString()))
    End Sub

    <Fact>
    Public Sub GeneralSettingsOpenAndSaveOnlyAfterTheAdminPassword()
        TestDatabase.Start()
        g_AppSettings.TimeServerPort = 9999
        Dim strPassword As String = "92270089"
        Using ans = New ModalAnswerer(
            Sub(frm)
                If TypeOf frm Is frmShowMessage Then CType(frm, frmShowMessage).btnOK.PerformClick()
                If TypeOf frm Is frmKeypadNumeric Then
                    CType(frm, frmKeypadNumeric).txtText.Text = strPassword
                    CType(frm, frmKeypadNumeric).butEnter.PerformClick()
                End If
                If TypeOf frm Is frmSettings Then
                    CType(frm, frmSettings).txtVendorID.Text = "55"
                    CType(frm, frmSettings).txtTimeServerPort.Text = "4321"
                    CType(frm, frmSettings).btnSave.PerformClick()
                End If
            End Sub), frmM As New frmMain()
            frmM.Show()
            frmM.btnGeneralSetting.PerformClick()
            Assert.Equal({"Invalid Admin Password!"}, ans.Messages)
            Assert.Equal(9999, g_AppSettings.TimeServerPort)

            strPassword = "92270088"
            frmM.btnGeneralSetting.PerformClick()
            Assert.Equal({"Invalid Admin Password!", "Saved Successfully!"}, ans.Messages)
            Assert.Equal(4321, g_AppSettings.TimeServerPort)
            Assert.Equal("55", g_AppSettings.DefaultVendorID)

            ' A site's own password from the settings file replaces the built-in one.
            g_AppSettings.AdminPassword = "13579"
            frmM.btnGeneralSetting.PerformClick()
            Assert.Equal("Invalid Admin Password!", ans.Messages.Last())
            strPassword = "13579"
            frmM.btnGeneralSetting.PerformClick()
            Assert.Equal("Saved Successfully!", ans.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseConnectionStoresOnlyAConnectionThatOpens()
        TestDatabase.Start()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim intClosedPort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim strDead As String = TestDatabase.ConnectionString("ArticleSortie").Replace("," & TestDatabase.Port & ";", "," & intClosedPort & ";")
        g_AppSettings.SQLConnectionStringArticleSortie = strDead
        g_strConnectionStringArticleSortie = strDead

        Using ans = ModalAnswerer.Answering(True), frm As New frmDatabaseConnection(False)
            frm.Show()
            Assert.Equal({"127.0.0.1," & intClosedPort, "ArticleSortie", "sa", "test"}, {frm.txtServer.Text, frm.txtDatabase.Text, frm.txtUserName.Text, frm.txtPassword.Text})
            frm.btnSave.PerformClick()
            Assert.Equal(1, ans.Messages.Count)
            Assert.StartsWith("Unable to connect to the database!", ans.Messages(0))
            Assert.True(frm.Visible)
            Assert.Equal(DialogResult.None, frm.DialogResult)
            Assert.Equal({strDead, strDead}, {g_strConnectionStringArticleSortie, g_AppSettings.SQLConnectionStringArticleSortie})

            frm.txtServer.Text = "127.0.0.1," & TestDatabase.Port
            frm.btnSave.PerformClick()
            Assert.Equal(DialogResult.Yes, frm.DialogResult)
        End Using
        Dim strLive As String = TestDatabase.ConnectionString("ArticleSortie")
        Assert.Equal({strLive, strLive}, {g_strConnectionStringArticleSortie, g_AppSettings.SQLConnectionStringArticleSortie})
        Assert.Equal(TestDatabase.ConnectionString("PCS_DBC1"), g_strConnectionString)
    End Sub

#Region "Helpers"

    ''' <summary>One grower G1, field F1 and label L1 to choose in the bay and default value forms.</summary>
    Private Shared Sub AddLookups()
        TestDatabase.Query("PCS_DBC1", "INSERT INTO [Supplier] ([fldSupplierCode], [fldSupplierActive]) VALUES ('G1', 1)")
        TestDatabase.Query("PCS_DBC1", "INSERT INTO [CUSTOMER] ([fldCustomerCode], [fldCustomerName], [fldCustomerActive]) VALUES ('F1', 'Field one', 1)")
        TestDatabase.Query("PCS_DBC1", "INSERT INTO [xGraderLabels] ([LabelName], [LabelFilePath]) VALUES ('L1', 'l1.lbl')")
    End Sub

    ''' <summary>Answers every message Yes and hands each modal T to the answer.</summary>
    Private Shared Function Answering(Of T As Form)(answer As Action(Of T)) As ModalAnswerer
        Return New ModalAnswerer(
            Sub(frm)
                If TypeOf frm Is frmShowMessage Then CType(frm, frmShowMessage).btnOK.PerformClick()
                If TypeOf frm Is T Then answer(CType(frm, T))
            End Sub)
    End Function

    Private Shared Function GridValues(grid As UltraGrid, strColumn As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(strColumn).Value.ToString()).ToArray()
    End Function

    ''' <summary>Clicks the button cell of a row, as the mouse does.</summary>
    Private Shared Sub ClickCellButton(grid As UltraGrid, strColumn As String, intRow As Integer)
        Raise(grid, "OnCellClick", New DataGridViewCellEventArgs(grid.Columns(strColumn).Index, intRow))
    End Sub

    ''' <summary>Calls a control's protected On... method, which raises the event as the mouse would.</summary>
    Private Shared Sub Raise(ctl As Control, strMethod As String, e As EventArgs)
        ctl.GetType().GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {e})
    End Sub

#End Region
End Class
