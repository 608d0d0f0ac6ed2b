''' <summary>
''' The database upgrade that runs at start (clsDBUpgrade.CheckDatabaseVersion), against the SQL
''' Server stand-in.
''' </summary>
Public Class UpgradeTests

    Private Shared Function StoredVersion() As String
        Return CStr(TestDatabase.Query("PCS_DBC1", "SELECT [Value] FROM [xDBVersion] WHERE [Property] = @Property", "@Property", "PCSGraderIntDBVer").Rows(0)(0))
    End Function

    Private Shared Function TableCount(strTable As String) As Integer
        Return CInt(TestDatabase.Query("PCS_DBC1", "SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @Name", "@Name", strTable).Rows(0)(0))
    End Function

    <Fact>
    Public Sub UpgradeOfANewCatalogCreatesTheProgramTablesAndStoresTheLastVersion()
        TestDatabase.Start()

        For Each strTable In {"xDBVersion", "xGraderPrinters", "xGraderLabels", "xGraderPendingTransactions"}
            Assert.Equal(1, TableCount(strTable))
        Next
        Assert.Equal("1.0.0.2", StoredVersion())
        Assert.Equal(1, CInt(TestDatabase.Query("PCS_DBC1", "SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @T AND COLUMN_NAME = @C", "@T", "TRANSACTION", "@C", "fldTransactionLot").Rows(0)(0)))
        Assert.Equal(1, CInt(TestDatabase.Query("PCS_DBC1", "SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @T AND COLUMN_NAME = @C", "@T", "xGraderPrinters", "@C", "LeftBayLotNo").Rows(0)(0)))

        TestDatabase.Query("PCS_DBC1", "INSERT INTO [xGraderLabels] ([LabelName], [LabelFilePath]) VALUES (@N, @P)", "@N", "Generic", "@P", "x")
        clsDBUpgrade.CheckDatabaseVersion()
        Assert.Equal("1.0.0.2", StoredVersion())
        Assert.Equal(1, TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xGraderLabels]").Rows.Count)
        Assert.Equal(1, TestDatabase.Query("PCS_DBC1", "SELECT * FROM [xDBVersion]").Rows.Count)
    End Sub

    <Fact>
    Public Sub CatalogAtTheFirstVersionGetsOnlyTheNextVersionsTable()
        TestDatabase.Start(False)
        Dim udFirst As New UpgradeDatabase(g_udUpgrades.SelectVersionSql, g_udUpgrades.UpdateVersionSql, g_udUpgrades.InsertVersionSql, g_udUpgrades.Versions(0))
        mdlUpgrade.DoUpgradeDatabase(g_strConnectionString, udFirst)
        Assert.Equal("1.0.0.1", StoredVersion())
        Assert.Equal(0, TableCount("xGraderPendingTransactions"))
        TestDatabase.Query("PCS_DBC1", "DROP TABLE [xGraderLabels]")

        clsDBUpgrade.CheckDatabaseVersion()

        Assert.Equal("1.0.0.2", StoredVersion())
        Assert.Equal(1, TableCount("xGraderPendingTransactions"))
        Assert.Equal(0, TableCount("xGraderLabels"))
    End Sub
End Class
