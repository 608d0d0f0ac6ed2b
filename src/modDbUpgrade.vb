Module modDbUpgrade

    ''' <summary>
    ''' Key stored in the Property column of xDBVersion. It is concatenated straight into all three
    ''' SQL strings inside single quotes, so it must stay free of quote characters. Changing it
    ''' means the SELECT no longer finds a row stored under the old key, and the UPDATE no longer
    ''' matches that row either.
    ''' </summary>
    Const m_strConstAppDBVersion As String = "PCSGraderIntDBVer"
    
    Public g_udUpgrades As New UpgradeDatabase( _
         "SELECT [Value] FROM [xDBVersion] WHERE [Property] = '" & m_strConstAppDBVersion & "'", _
         "UPDATE [xDBVersion] SET [Value] = @Value WHERE [Property] = '" & m_strConstAppDBVersion & "'", _
         "INSERT INTO [xDBVersion] ([Property], [Value]) VALUES ('" & m_strConstAppDBVersion & "', @Value)", _
        New UpgradeVersion("1.0.0.1", _
                           New UpgradeTable("xDBVersion", _
                                            New UpgradeField("Property", SqlDbType.NVarChar, 50, -1, True, False, Nothing, False), _
                                            New UpgradeField("Value", SqlDbType.NVarChar, 200, -1, False, False, Nothing, False)), _
                           New UpgradeTable("xGraderPrinters", _
                                           New UpgradeField("GraderPrinterID", SqlDbType.Int, "", -1, True, False, Nothing, True), _
                                            New UpgradeField("GraderPrinterNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("GraderPrinterIPAddress", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("LeftBayNo", SqlDbType.Int, "", -1, False, False, Nothing, False), _
                                            New UpgradeField("LeftBayProductCode", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("LeftBayFieldID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("LeftBayGrowerID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("LeftBayVendorID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("LeftBayLotNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                                            New UpgradeField("LeftBayLabelName", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("RightBayNo", SqlDbType.Int, "", -1, False, False, Nothing, False), _
                                            New UpgradeField("RightBayProductCode", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("RightBayFieldID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("RightBayGrowerID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("RightBayVendorID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("RightBayLotNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                                            New UpgradeField("RightBayLabelName", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                            New UpgradeField("IsActive", SqlDbType.Bit, "", -1, False, False, Nothing, False)), _
                            New UpgradeTable("TRANSACTION", _
                                            New UpgradeField("fldTransactionLot", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False)), _
                             New UpgradeTable("xGraderLabels", _
                                          New UpgradeField("LabelID", SqlDbType.Int, "", -1, True, False, Nothing, True), _
                                           New UpgradeField("LabelName", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                           New UpgradeField("LabelFilePath", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False))), _
        New UpgradeVersion("1.0.0.2", _
                           New UpgradeTable("xGraderPendingTransactions", _
                                           New UpgradeField("GraderTransactionID", SqlDbType.UniqueIdentifier, "", -1, True, False, "newid()", False), _
                                            New UpgradeField("BatchNo", SqlDbType.BigInt, "", -1, False, False, Nothing, False), _
                                            New UpgradeField("LabelTransactionNo", SqlDbType.BigInt, "", -1, False, False, Nothing, False), _
                                            New UpgradeField("ProductCode", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                                            New UpgradeField("GradeCode", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                                            New UpgradeField("GrowerID", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                                             New UpgradeField("FieldID", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                                             New UpgradeField("LotNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                                             New UpgradeField("OperatorCode", SqlDbType.Int, "", -1, False, False, Nothing, False), _
                                              New UpgradeField("PackedOnDate", SqlDbType.DateTime, "", -1, False, False, Nothing, False), _
                                              New UpgradeField("ExpiryOffset", SqlDbType.Int, "", -1, False, False, Nothing, False), _
                                              New UpgradeField("BestBeforeDate", SqlDbType.DateTime, "", -1, False, False, Nothing, False), _
                                             New UpgradeField("TransactionPC", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                                             New UpgradeField("TransactionNote", SqlDbType.NVarChar, 250, -1, False, True, Nothing, False), _
                                             New UpgradeField("IsProcessed", SqlDbType.Bit, "", -1, False, True, Nothing, False), _
                                             New UpgradeField("NoOfRetries", SqlDbType.SmallInt, "", -1, False, True, Nothing, False), _
                                             New UpgradeField("DateProcessed", SqlDbType.DateTime, "", -1, False, True, Nothing, False), _
                                             New UpgradeField("DateFailed", SqlDbType.DateTime, "", -1, False, True, Nothing, False), _
                                               New UpgradeField("DateEntered", SqlDbType.DateTime, "", -1, False, True, "getdate()", False)) _
                            ))
    
End Module
