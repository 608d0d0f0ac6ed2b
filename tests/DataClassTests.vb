''' <summary>
''' The data-class calls the jobs make (printer add/edit/list/delete, Pull Data, default values,
''' the service's pending transactions and the product list sent to a printer), through the SQL
''' Server stand-in and called as the program calls them.
''' </summary>
Public Class DataClassTests

    Private Shared Function PrinterRow(intID As Integer) As DataRow
        Return TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderPrinters] WHERE [GraderPrinterID] = @ID", "@ID", intID).Rows(0)
    End Function

    Private Shared Function PrinterNos(dt As DataTable) As String()
        Return dt.Rows.Cast(Of DataRow)().Select(Function(dr) CStr(dr("GraderPrinterNo"))).ToArray()
    End Function

    <Fact>
    Public Sub PrinterAddListEditAndDeleteRoundTrip()
        TestDatabase.Start()
        Dim intTen As Integer = TestDatabase.AddPrinter("10", 3, 4, True)
        Dim intTwo As Integer = TestDatabase.AddPrinter("2", 1, 2, True)
        TestDatabase.AddPrinter("5", 5, 6, False)

        Dim dt As DataTable = clsDbxGraderPrinters.GetGraderPrinters()
        Assert.Equal({"2", "10"}, PrinterNos(dt))
        Assert.Equal(intTwo, CInt(dt.Rows(0)("GraderPrinterID")))
        Assert.Equal(3, CInt(dt.Rows(1)("LeftBayNo")))
        Assert.Equal("127.0.0.1", dt.Rows(1)("GraderPrinterIPAddress"))

        ' As frmPrinterAddEdit saves an edit: bay numbers as text.
        clsDbxGraderPrinters.Update(intTen, New SqlParameter("@GraderPrinterNo", "1"), New SqlParameter("@GraderPrinterIPAddress", "127.0.0.1"),
                                    New SqlParameter("@LeftBayNo", "7"), New SqlParameter("@RightBayNo", "8"), New SqlParameter("@IsActive", True))
        dt = clsDbxGraderPrinters.GetGraderPrinters()
        Assert.Equal({"1", "2"}, PrinterNos(dt))
        Assert.Equal(7, CInt(dt.Rows(0)("LeftBayNo")))
        Assert.Equal(8, CInt(dt.Rows(0)("RightBayNo")))

        clsDbxGraderPrinters.Delete(intTen)
        Assert.Equal({"2"}, PrinterNos(clsDbxGraderPrinters.GetGraderPrinters()))
        Assert.Equal(2, TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderPrinters]").Rows.Count)
    End Sub

    <Fact>
    Public Sub ServiceFilesPendingTransactionsAndReadsBackOnlyUnprocessedOnesUnderTheRetryLimit()
        TestDatabase.Start()
        Dim dPackedOn As New DateTime(2024, 3, 5, 14, 30, 15)
        Dim dFinished As New DateTime(2024, 3, 5, 14, 31, 0)
        Dim aguid(3) As Guid
        For i As Integer = 0 To 3
            ' The argument list GraderWinService.ProcessDownloadedFolder passes.
            aguid(i) = clsDbxGraderPendingTransactions.Insert(CLng("7"), CLng(1001 + i), "APL", "G1", "GR1", "F1", "05/03/2024", CInt("12"), dPackedOn, CInt("42"), dFinished, "PC1", "", False, CShort(0), Nothing, Nothing, Now)
        Next
        Assert.Equal(1, clsDbxGraderPendingTransactions.GetDataTable(New SqlParameter("@LabelTransactionNo", "1002")).Rows.Count)

        ' As ProcessPendingTransactions marks rows done or failed.
        clsDbxGraderPendingTransactions.Update(aguid(1), New SqlParameter("@IsProcessed", True), New SqlParameter("@DateProcessed", Now))
        clsDbxGraderPendingTransactions.Update(aguid(2), New SqlParameter("@NoOfRetries", 4), New SqlParameter("@DateFailed", Now))
        clsDbxGraderPendingTransactions.Update(aguid(3), New SqlParameter("@NoOfRetries", 5), New SqlParameter("@DateFailed", Now))

        Dim dt As DataTable = clsDbxGraderPendingTransactions.GetPendingTransactions(5)
        ' The query has no ORDER BY, so only which rows come back is checked.
        Assert.Equal({aguid(0), aguid(2)}.OrderBy(Function(g) g.ToString()), dt.Rows.Cast(Of DataRow)().Select(Function(dr) CType(dr("GraderTransactionID"), Guid)).OrderBy(Function(g) g.ToString()))
        Dim dr0 As DataRow = dt.Select("LabelTransactionNo = 1001")(0)
        Assert.Equal(7L, CLng(dr0("BatchNo")))
        Assert.Equal("APL", dr0("ProductCode"))
        Assert.Equal("05/03/2024", dr0("LotNo"))
        Assert.Equal(12, CInt(dr0("OperatorCode")))
        Assert.Equal(dPackedOn, CDate(dr0("PackedOnDate")))
        Assert.Equal(42, CInt(dr0("ExpiryOffset")))
        Assert.Equal(dFinished, CDate(dr0("BestBeforeDate")))
        Assert.False(CBool(dr0("IsProcessed")))
        Assert.Equal(0, CInt(dr0("NoOfRetries")))
        Assert.True(Math.Abs((CDate(dr0("DateEntered")) - Now).TotalMinutes) < 1)
        Assert.Equal(4, CInt(dt.Select("LabelTransactionNo = 1003")(0)("NoOfRetries")))
    End Sub

    Private Shared Sub AddProduct(strCode As String, strCustCode As String, strDescription As String, strGrade As String, lngEAN As Long, intPieces As Integer, intOffset As Integer)
        TestDatabase.Query("PCS_DBC1", "INSERT INTO [PRODUCT] ([fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductUseExpiry], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [fldProductGrade], [fldProductPieces], [fldProductCustCode]) " &
                           "VALUES (@Code, @EAN, '', @Desc, 0, 0, 0, 0, 0, 0, 1, 0, 1, 0, 0, @Grade, @Pieces, @Cust)",
                           "@Code", strCode, "@EAN", lngEAN, "@Desc", strDescription, "@Grade", strGrade, "@Pieces", intPieces, "@Cust", strCustCode)
        TestDatabase.Query("PCS_DBC1", "INSERT INTO [ProductExpiry] ([fldProductCode], [fldProductBestBeforeOffset]) VALUES (@Code, @Offset)", "@Code", strCode, "@Offset", intOffset)
    End Sub

    <Fact>
    Public Sub ProductForSendingDataMatchesEachBayByTheGraderCode()
        TestDatabase.Start()
        TestDatabase.Query("PCS_DBC1", "INSERT INTO [Grade] ([fldGradeCode], [fldGradeDescription]) VALUES ('A', 'Class A')")
        TestDatabase.Query("PCS_DBC1", "INSERT INTO [Grade] ([fldGradeCode], [fldGradeDescription]) VALUES ('B', 'Class B')")
        AddProduct("P100", "GALA80", "Gala apples 80 count", "A", 9312345000011, 80, 14)
        AddProduct("P200", "FUJI100", "Fuji apples 100 count", "B", 9312345000028, 100, 21)
        AddProduct("GALA80", "OTHER", "Matched by product code only", "A", 1, 1, 1)
        Dim intID As Integer = TestDatabase.AddPrinter("1", 1, 2, True)
        clsDbxGraderPrinters.Update(intID, New SqlParameter("@LeftBayProductCode", "GALA80"), New SqlParameter("@RightBayProductCode", "FUJI100"),
                                    New SqlParameter("@RightBayLotNo", "LOT9"))

        Dim dt As DataTable = clsDbPRODUCT.GetProductForSendingData(intID)

        Assert.Equal(1, dt.Rows.Count)
        Dim dr As DataRow = dt.Rows(0)
        Assert.Equal("P100", dr("LeftProductCode"))
        Assert.Equal("Gala apples 80 count", dr("LeftProductDescription"))
        Assert.Equal(80, CInt(dr("LeftProductSize")))
        Assert.Equal("Class A", dr("fldGradeDescription"))
        Assert.Equal(14, CInt(dr("LeftProductOffSet")))
        Assert.Equal("P200", dr("RightProductCode"))
        Assert.Equal(9312345000028L, CLng(dr("fldProductEANBarcode1")))
        Assert.Equal("B", dr("RightProductGrade"))
        Assert.Equal("Class B", dr("fldGradeDescription1"))
        Assert.Equal(21, CInt(dr("RightProductOffSet")))
        Assert.Equal("LOT9", dr("RightBayLotNo"))
        Assert.Equal("127.0.0.1", dr("GraderPrinterIPAddress"))
    End Sub

    <Fact>
    Public Sub PrinterSearchMatchesAnyPartOfTheNumberAndIncludesInactiveOnlyWhenAsked()
        TestDatabase.Start()
        TestDatabase.AddPrinter("30", 1, 2, True)
        TestDatabase.AddPrinter("13", 3, 4, False)
        TestDatabase.AddPrinter("3", 5, 6, True)
        TestDatabase.AddPrinter("4", 7, 8, True)

        Assert.Equal({"3", "13", "30"}, PrinterNos(clsDbxGraderPrinters.GetGraderPrintersByName("3", False)))
        Assert.Equal({"3", "30"}, PrinterNos(clsDbxGraderPrinters.GetGraderPrintersByName("3")))
        Assert.Equal({"3", "4", "13", "30"}, PrinterNos(clsDbxGraderPrinters.GetGraderPrintersByName("", False)))
    End Sub

    <Fact>
    Public Sub BayUpdatesTouchOnlyTheSideAskedDefaultsReachEveryPrinterAndBadNamesAreWrapped()
        TestDatabase.Start()
        Dim intFirst As Integer = TestDatabase.AddPrinter("1", 1, 2, True)
        Dim intSecond As Integer = TestDatabase.AddPrinter("2", 2, 3, True)
        Dim intOff As Integer = TestDatabase.AddPrinter("3", 5, 6, False)

        ' As Pull Data writes a grader's article name to bay 2 on both sides.
        clsDbxGraderPrinters.UpdateGraderPrinterByBayNo("2", True, New SqlParameter("@LeftBayProductCode", "GALA80"))
        Assert.Equal("GALA80", PrinterRow(intSecond)("LeftBayProductCode"))
        Assert.Equal("", PrinterRow(intFirst)("RightBayProductCode"))
        clsDbxGraderPrinters.UpdateGraderPrinterByBayNo("2", False, New SqlParameter("@RightBayProductCode", "FUJI100"))
        Assert.Equal("FUJI100", PrinterRow(intFirst)("RightBayProductCode"))
        Assert.Equal("GALA80", PrinterRow(intSecond)("LeftBayProductCode"))
        Assert.Equal("", PrinterRow(intSecond)("RightBayProductCode"))

        clsDbxGraderPrinters.UpdateDefaultValuesToAllPrinters(New SqlParameter("@LeftBayVendorID", "V1"), New SqlParameter("@LeftBayLotNo", "L7"), New SqlParameter("@RightBayLotNo", "L7"))
        For Each intID In {intFirst, intSecond, intOff}
            Assert.Equal("V1", PrinterRow(intID)("LeftBayVendorID"))
            Assert.Equal("L7", PrinterRow(intID)("RightBayLotNo"))
        Next

        Dim ex = Assert.Throws(Of ApplicationException)(Sub() clsDbxGraderPrinters.Update(intFirst, New SqlParameter("LeftBayLotNo", "X")))
        Assert.StartsWith("clsDbxGraderPrinters.Update:", ex.Message)
        Assert.Contains("missing leading '@'", ex.Message)
        Assert.Throws(Of ApplicationException)(Sub() clsDbxGraderPrinters.UpdateGraderPrinterByBayNo("x", True, New SqlParameter("@LeftBayLotNo", "X")))
        Assert.Equal("L7", PrinterRow(intFirst)("LeftBayLotNo"))
    End Sub
End Class
