Partial Friend NotInheritable Class clsDbxGraderPendingTransactions

    'Functions and procedures used to access the database goes here.
    'Please try to make this class thread-safe and stateless.

#Region " Insert methods "

    ''' <summary>
    ''' Insert a record to table "xGraderPendingTransactions".
    ''' This function assumes that caller handles the connection and transaction.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to be use to save the record.</param>
    ''' <param name="stTransaction">The SqlTransaction to be use to save the record.</param>
    ''' <param name="lngBatchNo">Value for field BatchNo. Size=8.</param>
    ''' <param name="lngLabelTransactionNo">Value for field LabelTransactionNo. Size=8.</param>
    ''' <param name="strProductCode">Value for field ProductCode. Size=10.</param>
    ''' <param name="strGradeCode">Value for field GradeCode. Size=10.</param>
    ''' <param name="strGrowerID">Value for field GrowerID. Size=50.</param>
    ''' <param name="strFieldID">Value for field FieldID. Size=50.</param>
    ''' <param name="strLotNo">Value for field LotNo. Size=50.</param>
    ''' <param name="intOperatorCode">Value for field OperatorCode. Size=4.</param>
    ''' <param name="dtPackedOnDate">Value for field PackedOnDate. Size=8.</param>
    ''' <param name="intExpiryOffset">Value for field ExpiryOffset. Size=4.</param>
    ''' <param name="dtBestBeforeDate">Value for field BestBeforeDate. Size=8.</param>
    ''' <param name="strTransactionPC">Value for field TransactionPC. Size=50.</param>
    ''' <param name="strTransactionNote">Value for field TransactionNote. Size=300.</param>
    ''' <param name="blnIsProcessed">Value for field IsProcessed. Size=1.</param>
    ''' <param name="shtNoOfRetries">Value for field NoOfRetries. Size=2.</param>
    ''' <param name="dtDateProcessed">Value for field DateProcessed. Size=8.</param>
    ''' <param name="dtDateFailed">Value for field DateFailed. Size=8.</param>
    ''' <param name="dtDateEntered">Value for field DateEntered. Size=8.</param>
    ''' <returns>The generated GraderTransactionID.</returns>
    ''' <exception cref="ApplicationException">Thrown in case of an error.</exception>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngBatchNo As Long, ByVal lngLabelTransactionNo As Long, ByVal strProductCode As String, ByVal strGradeCode As String, ByVal strGrowerID As String, ByVal strFieldID As String, ByVal strLotNo As String, ByVal intOperatorCode As Integer, ByVal dtPackedOnDate As Date, ByVal intExpiryOffset As Integer, ByVal dtBestBeforeDate As Date, ByVal strTransactionPC As String, ByVal strTransactionNote As String, ByVal blnIsProcessed As Boolean?, ByVal shtNoOfRetries As Short?, ByVal dtDateProcessed As Date?, ByVal dtDateFailed As Date?, ByVal dtDateEntered As Date?) As Guid

        ' The id is declared outside Try so that the Return after End Try can still see it.
        Dim guidGraderTransactionID As Guid
        Try

            'WARNING: Possible violation of foreign-key constraint on FK_xGraderPendingTransactions_nxtBatchHeader.
            Const strStmt As String = "INSERT INTO [xGraderPendingTransactions] ([GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered]) VALUES (@GraderTransactionID, @BatchNo, @LabelTransactionNo, @ProductCode, @GradeCode, @GrowerID, @FieldID, @LotNo, @OperatorCode, @PackedOnDate, @ExpiryOffset, @BestBeforeDate, @TransactionPC, @TransactionNote, @IsProcessed, @NoOfRetries, @DateProcessed, @DateFailed, @DateEntered)"
            ' The key is generated here, before the statement runs, so the method can return it
            ' without reading the row back. If ExecuteNonQuery throws, this value never reaches
            ' the caller and is simply discarded.
            guidGraderTransactionID = Guid.NewGuid
            ' The command joins the caller's connection and transaction, and the connection must
            ' already be open. If a local SqlTransaction is pending on that connection,
            ' stTransaction must be that same transaction. With Nothing or a different one,
            ' ExecuteNonQuery throws InvalidOperationException, which reaches the caller wrapped
            ' as ApplicationException. Commit, rollback and closing are left to the caller.
            Using scmdSave As New SqlClient.SqlCommand(strStmt, scConnection, stTransaction)
                scmdSave.Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                scmdSave.Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                scmdSave.Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                ' Nothing is mapped to DBNull because SqlClient treats a parameter whose Value is
                ' Nothing as not supplied, and the statement then fails. An empty string is not
                ' Nothing, so it is stored as an empty string rather than NULL. Every optional
                ' field below follows the same pattern.
                If (strProductCode Is Nothing) Then
                    scmdSave.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    ' No Size is set, so the parameter length follows the value. A value longer
                    ' than the column is rejected by SQL Server with a truncation error rather
                    ' than being cut short.
                    scmdSave.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                End If
                If (strGradeCode Is Nothing) Then
                    scmdSave.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                End If
                If (strGrowerID Is Nothing) Then
                    scmdSave.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                End If
                If (strFieldID Is Nothing) Then
                    scmdSave.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                End If
                If (strLotNo Is Nothing) Then
                    scmdSave.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                End If
                scmdSave.Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                ' SqlDbType.DateTime only accepts dates from 1753-01-01 to 9999-12-31. An unset
                ' Date (0001-01-01) fails conversion before anything reaches the server. Times are
                ' stored rounded to 1/300 of a second, so 12:00:00.995 is saved as 12:00:00.997.
                scmdSave.Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                scmdSave.Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                scmdSave.Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                ' This is the only string parameter without a Nothing check. Passing Nothing
                ' leaves the parameter unsupplied and the statement fails, so callers must always
                ' pass a string here.
                scmdSave.Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                If (strTransactionNote Is Nothing) Then
                    scmdSave.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                End If
                If (blnIsProcessed Is Nothing) Then
                    scmdSave.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                End If
                If (shtNoOfRetries Is Nothing) Then
                    scmdSave.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                End If
                If (dtDateProcessed Is Nothing) Then
                    scmdSave.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                End If
                If (dtDateFailed Is Nothing) Then
                    scmdSave.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                End If
                If (dtDateEntered Is Nothing) Then
                    scmdSave.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                scmdSave.ExecuteNonQuery()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' This Catch must stay ahead of the general one. Otherwise an abort would be wrapped
            ' in ApplicationException like any other error instead of being passed on unchanged.
            Throw

        Catch ex As Exception
            ' Every other failure, SQL errors included, surfaces as ApplicationException prefixed
            ' with the method name. The original exception is kept as InnerException, so callers
            ' can still inspect the SqlException details.
            Throw New ApplicationException( _
                "clsDbxGraderPendingTransactions.Insert: " & _
                "Error inserting record to table ""xGraderPendingTransactions"": " & _
                ex.Message, ex)

        End Try

        ' This line is reached only after ExecuteNonQuery succeeded, so the returned id always
        ' belongs to a row written within the caller's transaction.
        Return guidGraderTransactionID

    End Function

    ''' <summary>
    ''' Insert a record to table "xGraderPendingTransactions".
    ''' This function assumes that caller handles the connection and transaction.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to be use to save the record.</param>
    ''' <param name="stTransaction">The SqlTransaction to be use to save the record.</param>
    ''' <param name="guidGraderTransactionID">The Guid value to be used for the GraderTransactionID column.</param>
    ''' <param name="lngBatchNo">Value for field BatchNo. Size=8.</param>
    ''' <param name="lngLabelTransactionNo">Value for field LabelTransactionNo. Size=8.</param>
    ''' <param name="strProductCode">Value for field ProductCode. Size=10.</param>
    ''' <param name="strGradeCode">Value for field GradeCode. Size=10.</param>
    ''' <param name="strGrowerID">Value for field GrowerID. Size=50.</param>
    ''' <param name="strFieldID">Value for field FieldID. Size=50.</param>
    ''' <param name="strLotNo">Value for field LotNo. Size=50.</param>
    ''' <param name="intOperatorCode">Value for field OperatorCode. Size=4.</param>
    ''' <param name="dtPackedOnDate">Value for field PackedOnDate. Size=8.</param>
    ''' <param name="intExpiryOffset">Value for field ExpiryOffset. Size=4.</param>
    ''' <param name="dtBestBeforeDate">Value for field BestBeforeDate. Size=8.</param>
    ''' <param name="strTransactionPC">Value for field TransactionPC. Size=50.</param>
    ''' <param name="strTransactionNote">Value for field TransactionNote. Size=300.</param>
    ''' <param name="blnIsProcessed">Value for field IsProcessed. Size=1.</param>
    ''' <param name="shtNoOfRetries">Value for field NoOfRetries. Size=2.</param>
    ''' <param name="dtDateProcessed">Value for field DateProcessed. Size=8.</param>
    ''' <param name="dtDateFailed">Value for field DateFailed. Size=8.</param>
    ''' <param name="dtDateEntered">Value for field DateEntered. Size=8.</param>
    ''' <exception cref="ApplicationException">Thrown in case of an error.</exception>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidGraderTransactionID As Guid, ByVal lngBatchNo As Long, ByVal lngLabelTransactionNo As Long, ByVal strProductCode As String, ByVal strGradeCode As String, ByVal strGrowerID As String, ByVal strFieldID As String, ByVal strLotNo As String, ByVal intOperatorCode As Integer, ByVal dtPackedOnDate As Date, ByVal intExpiryOffset As Integer, ByVal dtBestBeforeDate As Date, ByVal strTransactionPC As String, ByVal strTransactionNote As String, ByVal blnIsProcessed As Boolean?, ByVal shtNoOfRetries As Short?, ByVal dtDateProcessed As Date?, ByVal dtDateFailed As Date?, ByVal dtDateEntered As Date?)

        ' Unlike the overload above, the id comes from the caller, so it is known before the row
        ' exists. The connection and transaction rules are the same as in the Function form of
        ' Insert.
        Try

            'WARNING: Possible violation of foreign-key constraint on FK_xGraderPendingTransactions_nxtBatchHeader.
            Const strStmt As String = "INSERT INTO [xGraderPendingTransactions] ([GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered]) VALUES (@GraderTransactionID, @BatchNo, @LabelTransactionNo, @ProductCode, @GradeCode, @GrowerID, @FieldID, @LotNo, @OperatorCode, @PackedOnDate, @ExpiryOffset, @BestBeforeDate, @TransactionPC, @TransactionNote, @IsProcessed, @NoOfRetries, @DateProcessed, @DateFailed, @DateEntered)"
            ' As above, stTransaction must match any local transaction pending on scConnection,
            ' and the connection must already be open.
            Using scmdSave As New SqlClient.SqlCommand(strStmt, scConnection, stTransaction)
                scmdSave.Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                scmdSave.Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                scmdSave.Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                If (strProductCode Is Nothing) Then
                    scmdSave.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                End If
                If (strGradeCode Is Nothing) Then
                    scmdSave.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                End If
                If (strGrowerID Is Nothing) Then
                    scmdSave.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                End If
                If (strFieldID Is Nothing) Then
                    scmdSave.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                End If
                If (strLotNo Is Nothing) Then
                    scmdSave.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                End If
                scmdSave.Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                ' The same DateTime range applies here: a default Date fails before the insert is
                ' sent.
                scmdSave.Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                scmdSave.Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                scmdSave.Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                ' As in the first overload, Nothing is not mapped to DBNull here, so the statement
                ' fails if no string is given.
                scmdSave.Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                If (strTransactionNote Is Nothing) Then
                    scmdSave.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                End If
                If (blnIsProcessed Is Nothing) Then
                    scmdSave.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                End If
                If (shtNoOfRetries Is Nothing) Then
                    scmdSave.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                End If
                If (dtDateProcessed Is Nothing) Then
                    scmdSave.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                End If
                If (dtDateFailed Is Nothing) Then
                    scmdSave.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                End If
                If (dtDateEntered Is Nothing) Then
                    scmdSave.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                scmdSave.ExecuteNonQuery()
            End Using


        Catch exThread As Threading.ThreadAbortException
            ' This must stay ahead of the general Catch so an abort is not wrapped.
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxGraderPendingTransactions.Insert: " & _
                "Error inserting record to table ""xGraderPendingTransactions"": " & _
                ex.Message, ex)

        End Try

    End Sub

#End Region

#Region " Update methods "

    ''' <summary>
    ''' Update a record in table "xGraderPendingTransactions". Full update.
    ''' This function automatically handles the connection and transaction.
    ''' </summary>
    ''' <param name="guidGraderTransactionID">The GraderTransactionID of the record to be updated.</param>
    ''' <param name="lngBatchNo">Value for field BatchNo. Size=8.</param>
    ''' <param name="lngLabelTransactionNo">Value for field LabelTransactionNo. Size=8.</param>
    ''' <param name="strProductCode">Value for field ProductCode. Size=10.</param>
    ''' <param name="strGradeCode">Value for field GradeCode. Size=10.</param>
    ''' <param name="strGrowerID">Value for field GrowerID. Size=50.</param>
    ''' <param name="strFieldID">Value for field FieldID. Size=50.</param>
    ''' <param name="strLotNo">Value for field LotNo. Size=50.</param>
    ''' <param name="intOperatorCode">Value for field OperatorCode. Size=4.</param>
    ''' <param name="dtPackedOnDate">Value for field PackedOnDate. Size=8.</param>
    ''' <param name="intExpiryOffset">Value for field ExpiryOffset. Size=4.</param>
    ''' <param name="dtBestBeforeDate">Value for field BestBeforeDate. Size=8.</param>
    ''' <param name="strTransactionPC">Value for field TransactionPC. Size=50.</param>
    ''' <param name="strTransactionNote">Value for field TransactionNote. Size=300.</param>
    ''' <param name="blnIsProcessed">Value for field IsProcessed. Size=1.</param>
    ''' <param name="shtNoOfRetries">Value for field NoOfRetries. Size=2.</param>
    ''' <param name="dtDateProcessed">Value for field DateProcessed. Size=8.</param>
    ''' <param name="dtDateFailed">Value for field DateFailed. Size=8.</param>
    ''' <param name="dtDateEntered">Value for field DateEntered. Size=8.</param>
    ''' <exception cref="ApplicationException">Thrown in case of an error.</exception>
    Friend Shared Sub Update(ByVal guidGraderTransactionID As Guid, ByVal lngBatchNo As Long, ByVal lngLabelTransactionNo As Long, ByVal strProductCode As String, ByVal strGradeCode As String, ByVal strGrowerID As String, ByVal strFieldID As String, ByVal strLotNo As String, ByVal intOperatorCode As Integer, ByVal dtPackedOnDate As Date, ByVal intExpiryOffset As Integer, ByVal dtBestBeforeDate As Date, ByVal strTransactionPC As String, ByVal strTransactionNote As String, ByVal blnIsProcessed As Boolean?, ByVal shtNoOfRetries As Short?, ByVal dtDateProcessed As Date?, ByVal dtDateFailed As Date?, ByVal dtDateEntered As Date?)

        ' A full update overwrites every column. Passing Nothing for an optional field sets it to
        ' NULL rather than leaving it unchanged; the ParamArray overload touches only the columns
        ' it is given.
        Try

            'WARNING: Possible violation of foreign-key constraint on FK_xGraderPendingTransactions_nxtBatchHeader.
            Const strStmt As String = "UPDATE [xGraderPendingTransactions] SET [BatchNo] = @BatchNo, [LabelTransactionNo] = @LabelTransactionNo, [ProductCode] = @ProductCode, [GradeCode] = @GradeCode, [GrowerID] = @GrowerID, [FieldID] = @FieldID, [LotNo] = @LotNo, [OperatorCode] = @OperatorCode, [PackedOnDate] = @PackedOnDate, [ExpiryOffset] = @ExpiryOffset, [BestBeforeDate] = @BestBeforeDate, [TransactionPC] = @TransactionPC, [TransactionNote] = @TransactionNote, [IsProcessed] = @IsProcessed, [NoOfRetries] = @NoOfRetries, [DateProcessed] = @DateProcessed, [DateFailed] = @DateFailed, [DateEntered] = @DateEntered WHERE [GraderTransactionID] = @GraderTransactionID"
            ' Each call opens its own connection and uses no SqlTransaction, so this UPDATE
            ' commits on its own and cannot be part of the caller's other work. The Using block
            ' disposes the connection even when ExecuteNonQuery throws.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSave As New SqlClient.SqlCommand(strStmt, scConnection)
                    scmdSave.Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                    scmdSave.Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                    scmdSave.Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                    If (strProductCode Is Nothing) Then
                        scmdSave.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                    End If
                    If (strGradeCode Is Nothing) Then
                        scmdSave.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                    End If
                    If (strGrowerID Is Nothing) Then
                        scmdSave.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                    End If
                    If (strFieldID Is Nothing) Then
                        scmdSave.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                    End If
                    If (strLotNo Is Nothing) Then
                        scmdSave.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                    End If
                    scmdSave.Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                    ' A default Date is outside the DateTime range and fails here exactly as it
                    ' does in Insert.
                    scmdSave.Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                    scmdSave.Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                    scmdSave.Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                    ' Nothing is not mapped to DBNull here, so a missing TransactionPC makes the
                    ' update fail.
                    scmdSave.Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                    If (strTransactionNote Is Nothing) Then
                        scmdSave.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                    End If
                    If (blnIsProcessed Is Nothing) Then
                        scmdSave.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                    End If
                    If (shtNoOfRetries Is Nothing) Then
                        scmdSave.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                    End If
                    If (dtDateProcessed Is Nothing) Then
                        scmdSave.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                    End If
                    If (dtDateFailed Is Nothing) Then
                        scmdSave.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                    End If
                    If (dtDateEntered Is Nothing) Then
                        scmdSave.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scmdSave.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If
                    ' The affected-row count is ignored: a GraderTransactionID that matches no row
                    ' changes nothing and raises no error.
                    scmdSave.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxGraderPendingTransactions.Update: " & _
                "Error updating record in table ""xGraderPendingTransactions"": " & _
                ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Update a record in table "xGraderPendingTransactions". Partial update.
    ''' This function automatically handles the connection and transaction.
    ''' </summary>
    ''' <param name="guidGraderTransactionID">The GraderTransactionID of the record to be updated.</param>
    ''' <param name="aspParams">Array of sql parameters defining which fields to update.
    ''' <para>Please make sure that the parameter names match with the column/field names.</para></param>
    ''' <exception cref="ApplicationException">Thrown in case of an error.</exception>
    Friend Shared Sub Update(ByVal guidGraderTransactionID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim lststrUpdList As New List(Of String)
        Try
            ' An empty array leaves the SET list blank, and SQL Server rejects the resulting
            ' statement. A column named twice is also rejected by the server. Either error comes
            ' back wrapped as ApplicationException.
            For Each sp As SqlClient.SqlParameter In aspParams
                ' This exception is thrown inside Try, so the general handler below wraps it
                ' again. The caller therefore sees the method prefix in the message, with this
                ' exception as InnerException.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' The column name is the parameter name without its leading '@'. For example,
                ' "@NoOfRetries" yields "[NoOfRetries] = @NoOfRetries", so each parameter name
                ' must match a column name exactly.
                lststrUpdList.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            'WARNING: Possible violation of foreign-key constraint on FK_xGraderPendingTransactions_nxtBatchHeader.
            Dim strStmt As String = "UPDATE [xGraderPendingTransactions] SET " & _
                                    String.Join(", ", lststrUpdList.ToArray()) & _
                                    " WHERE [GraderTransactionID] = @GraderTransactionID"
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSave As New SqlClient.SqlCommand(strStmt, scConnection)
                    ' The key is added separately from the caller's parameters. The order does not
                    ' matter because the text command refers to parameters by name.
                    scmdSave.Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                    ' AddRange attaches the caller's own SqlParameter instances to this command.
                    ' SqlClient allows a parameter instance to belong to only one command's
                    ' collection at a time.
                    scmdSave.Parameters.AddRange(aspParams)
                    ' No row count is checked, so an unknown GraderTransactionID is silently
                    ' ignored.
                    scmdSave.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                 "clsDbxGraderPendingTransactions.Update: " & _
                 "Error updating record in table ""xGraderPendingTransactions"": " & _
                 ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Update a record in table "xGraderPendingTransactions". Full update.
    ''' This function assumes that caller handles the connection and transaction.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to be use to save the record.</param>
    ''' <param name="guidGraderTransactionID">The GraderTransactionID of the record to be updated.</param>
    ''' <param name="lngBatchNo">Value for field BatchNo. Size=8.</param>
    ''' <param name="lngLabelTransactionNo">Value for field LabelTransactionNo. Size=8.</param>
    ''' <param name="strProductCode">Value for field ProductCode. Size=10.</param>
    ''' <param name="strGradeCode">Value for field GradeCode. Size=10.</param>
    ''' <param name="strGrowerID">Value for field GrowerID. Size=50.</param>
    ''' <param name="strFieldID">Value for field FieldID. Size=50.</param>
    ''' <param name="strLotNo">Value for field LotNo. Size=50.</param>
    ''' <param name="intOperatorCode">Value for field OperatorCode. Size=4.</param>
    ''' <param name="dtPackedOnDate">Value for field PackedOnDate. Size=8.</param>
    ''' <param name="intExpiryOffset">Value for field ExpiryOffset. Size=4.</param>
    ''' <param name="dtBestBeforeDate">Value for field BestBeforeDate. Size=8.</param>
    ''' <param name="strTransactionPC">Value for field TransactionPC. Size=50.</param>
    ''' <param name="strTransactionNote">Value for field TransactionNote. Size=300.</param>
    ''' <param name="blnIsProcessed">Value for field IsProcessed. Size=1.</param>
    ''' <param name="shtNoOfRetries">Value for field NoOfRetries. Size=2.</param>
    ''' <param name="dtDateProcessed">Value for field DateProcessed. Size=8.</param>
    ''' <param name="dtDateFailed">Value for field DateFailed. Size=8.</param>
    ''' <param name="dtDateEntered">Value for field DateEntered. Size=8.</param>
    ''' <exception cref="ApplicationException">Thrown in case of an error.</exception>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGraderTransactionID As Guid, ByVal lngBatchNo As Long, ByVal lngLabelTransactionNo As Long, ByVal strProductCode As String, ByVal strGradeCode As String, ByVal strGrowerID As String, ByVal strFieldID As String, ByVal strLotNo As String, ByVal intOperatorCode As Integer, ByVal dtPackedOnDate As Date, ByVal intExpiryOffset As Integer, ByVal dtBestBeforeDate As Date, ByVal strTransactionPC As String, ByVal strTransactionNote As String, ByVal blnIsProcessed As Boolean?, ByVal shtNoOfRetries As Short?, ByVal dtDateProcessed As Date?, ByVal dtDateFailed As Date?, ByVal dtDateEntered As Date?)

        ' This overload also overwrites every column, with the same null and date rules as the
        ' other full update.
        Try

            'WARNING: Possible violation of foreign-key constraint on FK_xGraderPendingTransactions_nxtBatchHeader.
            Const strStmt As String = "UPDATE [xGraderPendingTransactions] SET [BatchNo] = @BatchNo, [LabelTransactionNo] = @LabelTransactionNo, [ProductCode] = @ProductCode, [GradeCode] = @GradeCode, [GrowerID] = @GrowerID, [FieldID] = @FieldID, [LotNo] = @LotNo, [OperatorCode] = @OperatorCode, [PackedOnDate] = @PackedOnDate, [ExpiryOffset] = @ExpiryOffset, [BestBeforeDate] = @BestBeforeDate, [TransactionPC] = @TransactionPC, [TransactionNote] = @TransactionNote, [IsProcessed] = @IsProcessed, [NoOfRetries] = @NoOfRetries, [DateProcessed] = @DateProcessed, [DateFailed] = @DateFailed, [DateEntered] = @DateEntered WHERE [GraderTransactionID] = @GraderTransactionID"
            ' No transaction is given to the command, so it only works on an open connection with
            ' no pending local SqlTransaction. If the caller has begun one on scConnection,
            ' ExecuteNonQuery throws InvalidOperationException, which arrives wrapped as
            ' ApplicationException. The connection is neither opened nor closed here.
            Using scmdSave As New SqlClient.SqlCommand(strStmt, scConnection)
                scmdSave.Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                scmdSave.Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                scmdSave.Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                If (strProductCode Is Nothing) Then
                    scmdSave.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                End If
                If (strGradeCode Is Nothing) Then
                    scmdSave.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                End If
                If (strGrowerID Is Nothing) Then
                    scmdSave.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                End If
                If (strFieldID Is Nothing) Then
                    scmdSave.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                End If
                If (strLotNo Is Nothing) Then
                    scmdSave.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                End If
                scmdSave.Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                scmdSave.Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                scmdSave.Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                scmdSave.Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                ' Nothing is not mapped to DBNull here, so a missing TransactionPC makes the
                ' update fail.
                scmdSave.Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                If (strTransactionNote Is Nothing) Then
                    scmdSave.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                End If
                If (blnIsProcessed Is Nothing) Then
                    scmdSave.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                End If
                If (shtNoOfRetries Is Nothing) Then
                    scmdSave.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                End If
                If (dtDateProcessed Is Nothing) Then
                    scmdSave.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                End If
                If (dtDateFailed Is Nothing) Then
                    scmdSave.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                End If
                If (dtDateEntered Is Nothing) Then
                    scmdSave.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdSave.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                ' An id that matches no row updates nothing and reports no error.
                scmdSave.ExecuteNonQuery()
            End Using


        Catch exThread As Threading.ThreadAbortException
            ' This must stay ahead of the general Catch so an abort is not wrapped.
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxGraderPendingTransactions.Update: " & _
                "Error updating record in table ""xGraderPendingTransactions"": " & _
                ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Update a record in table "xGraderPendingTransactions". Partial update.
    ''' This function assumes that caller handles the connection and transaction.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to be use to save the record.</param>
    ''' <param name="guidGraderTransactionID">The GraderTransactionID of the record to be updated.</param>
    ''' <param name="aspParams">Array of sql parameters defining which fields to update.
    ''' <para>Please make sure that the parameter names match with the column/field names.</para></param>
    ''' <exception cref="ApplicationException">Thrown in case of an error.</exception>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGraderTransactionID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim lststrUpdList As New List(Of String)
        Try
            ' The same rules apply as in the self-connecting partial update: an empty array or a
            ' repeated column name makes the SQL invalid, and a name without '@' is rejected and
            ' wrapped twice.
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' "@IsProcessed" becomes "[IsProcessed] = @IsProcessed", so parameter names must
                ' be exact column names.
                lststrUpdList.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            'WARNING: Possible violation of foreign-key constraint on FK_xGraderPendingTransactions_nxtBatchHeader.
            Dim strStmt As String = "UPDATE [xGraderPendingTransactions] SET " & _
                                    String.Join(", ", lststrUpdList.ToArray()) & _
                                    " WHERE [GraderTransactionID] = @GraderTransactionID"
            ' No transaction is set on this command either, so scConnection must be open and must
            ' have no pending local SqlTransaction.
            Using scmdSave As New SqlClient.SqlCommand(strStmt, scConnection)
                scmdSave.Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                ' The caller's parameter instances are attached here, and a SqlParameter can
                ' belong to only one collection at a time.
                scmdSave.Parameters.AddRange(aspParams)
                ' The affected-row count is not checked, so no error is raised when the id matches
                ' no row.
                scmdSave.ExecuteNonQuery()
            End Using


        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                 "clsDbxGraderPendingTransactions.Update: " & _
                 "Error updating record in table ""xGraderPendingTransactions"": " & _
                 ex.Message, ex)

        End Try

    End Sub

#End Region

End Class
