''' <summary>
''' Builds the operator and product list files, uploads them to a printer, and fetches its
''' transaction files.
''' </summary>
Public Class clsPrinterMethods
#Region "Variables"
    ''' <summary>
    ''' Local folders under the application directory, set once when the class is first used.
    ''' </summary>
    Public Shared g_strDownloadedFolderPath As String = clsMethods.GetAppPath() & "\Downloaded"
    Public Shared g_strProcessedFolderPath As String = clsMethods.GetAppPath() & "\Processed"
    Public Shared g_strFailedFolderPath As String = clsMethods.GetAppPath() & "\Failed"
    ''' <summary>
    ''' Remote paths are relative and use forward slashes.
    ''' </summary>
    Private Const m_constStrAppPath As String = "apps/Valtatia/PCSPrinterInterface/"
    Private Const m_constStrOperatorListFileName As String = "ValtatiaOperatorList.txt"
    Private Const m_constStrProductListFileName As String = "ValtatiaProductList.txt"
    Private Const m_constStrOperatorListFilePath As String = "apps/Valtatia/PCSPrinterInterface/ValtatiaOperatorList.txt"
    Private Const m_constStrProductListFilePath As String = "apps/Valtatia/PCSPrinterInterface/ValtatiaProductList.txt"
    Private Const m_constStrTransactionFolderPath As String = "apps/Valtatia/PCSPrinterInterface/Transactions"
    Private Shared m_objNetworkCredential As System.Net.NetworkCredential = New System.Net.NetworkCredential("user", "pass")
#End Region

#Region "Printer functions"
    Public Shared Sub SendOperatorList(strPrinterIPAddress As String, dtOperator As DataTable)
        Dim strServerFolderPath As String = m_constStrAppPath
        ' Adding a GUID to the temp name gives each call a distinct local file.
        Dim strTempOperatorListFilePath As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.Guid.NewGuid().ToString() & ".txt")
        ' With no operators nothing is uploaded, so the printer keeps its previous list.
        If dtOperator.Rows.Count > 0 Then
            ' Pipe-delimited with no header, in the format ExportDataTableToCSVString writes.
            Dim strOperListCSV As String = clsMethods.ExportDataTableToCSVString(dtOperator, False, "|")
            clsMethods.CreateCSVFile(strOperListCSV, strTempOperatorListFilePath, False)
            clsMethods.FtpFileUpload(strTempOperatorListFilePath, strServerFolderPath, m_constStrOperatorListFileName, strPrinterIPAddress, m_objNetworkCredential)
            'Delete uploaded temporary file
            clsMethods.DeleteFile(strTempOperatorListFilePath)
        End If
    End Sub

    Public Shared Sub SendProductList(strPrinterIPAddress As String, intPrinterID As Integer)
        Dim strServerFolderPath As String = m_constStrAppPath
        Dim strTempProductListFilePath As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.Guid.NewGuid().ToString() & ".txt")
        Dim dtProduct As DataTable = clsDbPRODUCT.GetProductForSendingData(intPrinterID)
        ' Only the first row is adjusted before export, so this printer's product data is expected
        ' there.
        If dtProduct.Rows.Count > 0 Then
            'wrap product description into lines of at most 23 chars for left column
            Dim strLeftProdDesc As String = dtProduct.Rows(0)("LeftProductDescription") & ""
            ' Only the first two wrapped lines are kept, so text beyond 46 characters or so is not
            ' sent.
            Dim strLeftProdDescWrapped() As String = clsMethods.SplitStringToRowsArray(strLeftProdDesc, 23)
            dtProduct.Rows(0)("LeftProductDescription") = strLeftProdDescWrapped(0)
            ' The array always has 51 slots, so index 1 exists. It holds Nothing when the text
            ' fits on one line.
            If strLeftProdDescWrapped.Length > 0 Then
                dtProduct.Rows(0)("LeftProductDescription2") = strLeftProdDescWrapped(1)
            End If

            'put default number to LeftProductSize to make the line shorter and not conflict with product desc when no Product Size
            Dim strLeftProdSize As String = dtProduct.Rows(0)("LeftProductSize") & ""
            If strLeftProdSize.Trim().Length = 0 Then dtProduct.Rows(0)("LeftProductSize") = "0"

            'put default number to LeftProductOffSet to make the line shorter and not conflict with product desc when no Product OffSet
            Dim strLeftProdOffSet As String = dtProduct.Rows(0)("LeftProductOffSet") & ""
            If strLeftProdOffSet.Trim().Length = 0 Then dtProduct.Rows(0)("LeftProductOffSet") = "0"

            'wrap product description into lines of at most 23 chars for right column
            Dim strRightProdDesc As String = dtProduct.Rows(0)("RightProductDescription") & ""
            Dim strRightProdDescWrapped() As String = clsMethods.SplitStringToRowsArray(strRightProdDesc, 23)
            dtProduct.Rows(0)("RightProductDescription") = strRightProdDescWrapped(0)
            If strRightProdDescWrapped.Length > 0 Then
                dtProduct.Rows(0)("RightProductDescription2") = strRightProdDescWrapped(1)
            End If

            'put default number to RightProductSize to make the line shorter and not conflict with product desc when no Product Size
            Dim strRightProdSize As String = dtProduct.Rows(0)("RightProductSize") & ""
            If strRightProdSize.Trim().Length = 0 Then dtProduct.Rows(0)("RightProductSize") = "0"

            'put default number to RightProductOffSet to make the line shorter and not conflict with product desc when no Product OffSet
            Dim strRightProdOffSet As String = dtProduct.Rows(0)("RightProductOffSet") & ""
            If strRightProdOffSet.Trim().Length = 0 Then dtProduct.Rows(0)("RightProductOffSet") = "0"

            ' Stamped at send time in 24-hour, day-first form.
            dtProduct.Rows(0)("TodayDate") = DateTime.Now.ToString("dd/MM/yyyy")
            dtProduct.Rows(0)("TodayTime") = DateTime.Now.ToString("HH:mm")

            Dim strProdListCSV As String = clsMethods.ExportDataTableToCSVString(dtProduct, False, "|")
            clsMethods.CreateCSVFile(strProdListCSV, strTempProductListFilePath, False)
            clsMethods.FtpFileUpload(strTempProductListFilePath, strServerFolderPath, m_constStrProductListFileName, strPrinterIPAddress, m_objNetworkCredential)
            'Delete uploaded temporary file
            clsMethods.DeleteFile(strTempProductListFilePath)
        End If
    End Sub


    ''' <summary>
    ''' Errors are logged and not rethrown, so a caller working through several printers goes on to
    ''' the next one.
    ''' </summary>
    Public Shared Sub DownloadTransactionFiles(strPrinterIPAddress As String, strDownloadFolder As String, myLog As clsLogging)
        Try
            clsMethods.FtpFilesDownloadMatchingPattern(m_constStrTransactionFolderPath, strDownloadFolder, "*.txt", strPrinterIPAddress, m_objNetworkCredential)
        Catch ex As Exception
            myLog.WriteEvent("Download Transaction File Failed. Error: " & ex.Message, EventLogEntryType.Error)
        End Try
    End Sub
#End Region

End Class
