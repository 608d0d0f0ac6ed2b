' Writes one row to the xGraderPendingTransactions table through four Insert overloads that share
' the same SQL text, the same parameter list and the same null handling. They differ on two
' points: whether the GraderTransactionID key is a new GUID made here and returned, or a GUID the
' caller supplies, and whether the method opens and closes its own connection from
' mdlDeclaration.g_strConnectionString or runs on a SqlConnection the caller already holds. Every
' value travels as a typed SqlParameter rather than being pasted into the SQL text. Text fields
' tested for Nothing, and Nullable values without a value, are sent as DBNull. Any failure other
' than ThreadAbortException comes back as an ApplicationException that names the table and keeps
' the original exception as its inner exception.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxGraderPendingTransactions

#Region " Insert Method "

    '----------------------------------------------------------
    'This method inserts a record into the table.
    '----------------------------------------------------------
    Friend Shared Function Insert(ByVal lngBatchNo As Long, _
                                            ByVal lngLabelTransactionNo As Long, _
                                            ByVal strProductCode As String, _
                                            ByVal strGradeCode As String, _
                                            ByVal strGrowerID As String, _
                                            ByVal strFieldID As String, _
                                            ByVal strLotNo As String, _
                                            ByVal intOperatorCode As Integer, _
                                            ByVal dtPackedOnDate As DateTime, _
                                            ByVal intExpiryOffset As Integer, _
                                            ByVal dtBestBeforeDate As DateTime, _
                                            ByVal strTransactionPC As String, _
                                            ByVal strTransactionNote As String, _
                                            ByVal blnIsProcessed As Nullable(Of Boolean), _
                                            ByVal shtNoOfRetries As Nullable(Of Short), _
                                            ByVal dtDateProcessed As Nullable(Of DateTime), _
                                            ByVal dtDateFailed As Nullable(Of DateTime), _
                                            ByVal dtDateEntered As Nullable(Of DateTime) _
                                            ) As Guid

        'Build sql string.
        Dim strSQL As String = _
                "INSERT INTO [xGraderPendingTransactions] " & _
                    "([GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered]) " & _
                "VALUES " & _
                    "(@GraderTransactionID, @BatchNo, @LabelTransactionNo, @ProductCode, @GradeCode, @GrowerID, @FieldID, @LotNo, @OperatorCode, @PackedOnDate, @ExpiryOffset, @BestBeforeDate, @TransactionPC, @TransactionNote, @IsProcessed, @NoOfRetries, @DateProcessed, @DateFailed, @DateEntered)"

        ' This overload generates the key itself and opens its own connection, so the caller only
        ' supplies data values. The single Try covers the GUID creation, the connection open, the
        ' parameter building and the execute, so a failure at any of these steps reaches the same
        ' two Catch blocks below.
        Try
            ' The key is made on the client before the database is touched, so the value written
            ' to the row and the value returned are the same GUID. If the insert fails, this GUID
            ' is dropped with the exception and the caller never sees it.
            Dim guidGraderTransactionID As Guid = Guid.NewGuid
            ' A fresh connection is built from the module-wide connection string on every call.
            ' SqlClient pools connections by connection string, so repeated calls reuse pooled
            ' physical connections rather than paying for a new login each time.
            Using sqlConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                ' The connection must be open before ExecuteNonQuery. A bad connection string or
                ' an unreachable server fails here and is wrapped like any other error.
                sqlConnection.Open()
                ' The command is bound to the connection opened just above. Its own Using block
                ' disposes it before the connection is closed.
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Parameter names added inside this block must match the @ placeholders in
                    ' strSQL exactly. SqlClient matches them by name, so the order of the Add
                    ' calls does not matter, but each placeholder needs exactly one parameter.
                    ' Each If/Else below adds its name once, whichever branch runs.
                    With sqlCommand
                        'Add parameters.
                        .Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                        ' BigInt has the same range as a VB Long, so BatchNo and
                        ' LabelTransactionNo reach the column without narrowing.
                        .Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                        .Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                        ' Only Nothing is turned into a database NULL. An empty string is not
                        ' Nothing, so "" for ProductCode is stored as an empty string, not as
                        ' NULL. The same rule holds for GradeCode, GrowerID, FieldID, LotNo and
                        ' TransactionNote.
                        If strProductCode Is Nothing Then
                            .Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                        End If
                        If strGradeCode Is Nothing Then
                            .Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                        End If
                        If strGrowerID Is Nothing Then
                            .Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                        End If
                        If strFieldID Is Nothing Then
                            .Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                        End If
                        If strLotNo Is Nothing Then
                            .Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                        End If
                        ' OperatorCode and ExpiryOffset are plain Integer values mapped to Int,
                        ' which has the same range. They are always written and are never sent as
                        ' NULL.
                        .Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                        ' SqlDbType.DateTime covers a narrower range than .NET DateTime. A
                        ' DateTime left at its default value lies below that range, so passing one
                        ' for PackedOnDate or BestBeforeDate makes the execute fail, and the error
                        ' surfaces through the wrapping ApplicationException.
                        .Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                        ' ExpiryOffset and BestBeforeDate are stored exactly as given. Nothing
                        ' here derives one from the other or checks that BestBeforeDate equals
                        ' PackedOnDate plus the offset, so keeping them consistent is up to the
                        ' caller.
                        .Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                        .Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                        .Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                        If strTransactionNote Is Nothing Then
                            .Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                        End If
                        ' When the Nullable has a value, assigning it to the object-typed Value
                        ' property boxes the underlying Boolean, not the Nullable wrapper. So True
                        ' is sent as bit 1 and False as bit 0, while an empty Nullable takes the
                        ' DBNull branch.
                        If blnIsProcessed.HasValue = False Then
                            .Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                        End If
                        ' SmallInt and VB Short share the same range, so any Short retry count
                        ' fits. An empty Nullable stores NULL, which is distinct from a count of
                        ' zero.
                        If shtNoOfRetries.HasValue = False Then
                            .Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                        End If
                        ' DateProcessed and DateFailed are set independently of each other and of
                        ' IsProcessed. The code accepts any combination, including both dates
                        ' present or both NULL.
                        If dtDateProcessed.HasValue = False Then
                            .Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                        End If
                        If dtDateFailed.HasValue = False Then
                            .Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                        End If
                        ' Because DateEntered is named in the column list, sending DBNull stores
                        ' an explicit NULL. Any default defined for that column in the database is
                        ' therefore not applied by this statement.
                        If dtDateEntered.HasValue = False Then
                            .Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                        End If

                        'Execute SQL command.
                        .ExecuteNonQuery()
                    End With
                End Using
                ' Close is only reached after a successful execute. On an exception the Using
                ' block still disposes the connection, which returns it to the pool, so nothing is
                ' left open on either path.
                sqlConnection.Close()
            End Using
            ' The GUID is returned only after ExecuteNonQuery has completed without throwing and
            ' the connection has been closed. A caller holding a return value can therefore rely
            ' on the row having been written with that key.
            Return guidGraderTransactionID
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as is, with its stack unchanged, so it is not disguised
            ' as an ApplicationException. This Catch must stay before the general Exception Catch,
            ' otherwise that Catch would take it first.
            Throw
        Catch ex As Exception
            ' For example, a failed connect produces the message
            ' clsDbxGraderPendingTransactions.Insert: Error inserting record to table
            ' "xGraderPendingTransactions": followed by the SqlException text, with that
            ' SqlException kept as InnerException for callers who need its number or details.
            Throw New System.ApplicationException("clsDbxGraderPendingTransactions.Insert: Error inserting record to table ""xGraderPendingTransactions"": " & ex.Message, ex)
        End Try

    End Function

    '----------------------------------------------------------
    'This method inserts a record into the table.
    '----------------------------------------------------------
    Friend Shared Sub Insert(ByVal guidGraderTransactionID As Guid, _
                                            ByVal lngBatchNo As Long, _
                                            ByVal lngLabelTransactionNo As Long, _
                                            ByVal strProductCode As String, _
                                            ByVal strGradeCode As String, _
                                            ByVal strGrowerID As String, _
                                            ByVal strFieldID As String, _
                                            ByVal strLotNo As String, _
                                            ByVal intOperatorCode As Integer, _
                                            ByVal dtPackedOnDate As DateTime, _
                                            ByVal intExpiryOffset As Integer, _
                                            ByVal dtBestBeforeDate As DateTime, _
                                            ByVal strTransactionPC As String, _
                                            ByVal strTransactionNote As String, _
                                            ByVal blnIsProcessed As Nullable(Of Boolean), _
                                            ByVal shtNoOfRetries As Nullable(Of Short), _
                                            ByVal dtDateProcessed As Nullable(Of DateTime), _
                                            ByVal dtDateFailed As Nullable(Of DateTime), _
                                            ByVal dtDateEntered As Nullable(Of DateTime) _
                                            )

        'Build sql string.
        Dim strSQL As String = _
                "INSERT INTO [xGraderPendingTransactions] " & _
                    "([GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered]) " & _
                "VALUES " & _
                    "(@GraderTransactionID, @BatchNo, @LabelTransactionNo, @ProductCode, @GradeCode, @GrowerID, @FieldID, @LotNo, @OperatorCode, @PackedOnDate, @ExpiryOffset, @BestBeforeDate, @TransactionPC, @TransactionNote, @IsProcessed, @NoOfRetries, @DateProcessed, @DateFailed, @DateEntered)"

        ' Same flow as the first overload, except that the caller chooses GraderTransactionID and
        ' nothing is returned. The row's key is whatever GUID was passed in. Whether a repeated
        ' GUID is rejected depends on constraints in the database, and any such rejection arrives
        ' as the wrapped exception.
        Try
            ' This overload also owns its connection: it builds one from the shared connection
            ' string, opens it, and disposes it within this call.
            Using sqlConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
                sqlConnection.Open()
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    With sqlCommand
                        'Add parameters.
                        .Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                        .Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                        .Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                        ' The Nothing-to-DBNull mapping here must stay in step with the other
                        ' three overloads. All four send the same SQL, and a difference would make
                        ' the same input store different values depending on which overload was
                        ' called.
                        If strProductCode Is Nothing Then
                            .Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                        End If
                        If strGradeCode Is Nothing Then
                            .Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                        End If
                        If strGrowerID Is Nothing Then
                            .Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                        End If
                        If strFieldID Is Nothing Then
                            .Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                        End If
                        If strLotNo Is Nothing Then
                            .Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                        End If
                        .Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                        ' The same DateTime range rule applies here. A default DateTime for
                        ' PackedOnDate or BestBeforeDate fails at execute time.
                        .Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                        .Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                        .Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                        .Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                        If strTransactionNote Is Nothing Then
                            .Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                        End If
                        ' The HasValue test is what separates NULL from False. A Nullable(Of
                        ' Boolean) holding False still takes the Else branch and stores 0.
                        If blnIsProcessed.HasValue = False Then
                            .Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                        End If
                        If shtNoOfRetries.HasValue = False Then
                            .Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                        End If
                        If dtDateProcessed.HasValue = False Then
                            .Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                        End If
                        If dtDateFailed.HasValue = False Then
                            .Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = System.DBNull.Value
                        Else
                            .Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                        End If
                        If dtDateEntered.HasValue = False Then
                            .Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = System.DBNull.Value
                        Else
                            ' With a caller-chosen key and an explicit DateEntered, the row is
                            ' written exactly as supplied. No value in this statement is generated
                            ' by the method itself.
                            .Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                        End If

                        'Execute SQL command.
                        .ExecuteNonQuery()
                    End With
                End Using
                ' As in the first overload, Close runs only on success. On failure, the Using
                ' block's disposal releases the connection instead.
                sqlConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort passes through untouched, as in the other overloads.
            Throw
        Catch ex As Exception
            ' The message text is identical across all four overloads, so it does not say which
            ' one failed. The inner exception and its stack trace are what point to the caller.
            Throw New System.ApplicationException("clsDbxGraderPendingTransactions.Insert: Error inserting record to table ""xGraderPendingTransactions"": " & ex.Message, ex)
        End Try

    End Sub

    '----------------------------------------------------------
    'This method inserts a record into the table.
    '----------------------------------------------------------
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                            ByVal lngBatchNo As Long, _
                                            ByVal lngLabelTransactionNo As Long, _
                                            ByVal strProductCode As String, _
                                            ByVal strGradeCode As String, _
                                            ByVal strGrowerID As String, _
                                            ByVal strFieldID As String, _
                                            ByVal strLotNo As String, _
                                            ByVal intOperatorCode As Integer, _
                                            ByVal dtPackedOnDate As DateTime, _
                                            ByVal intExpiryOffset As Integer, _
                                            ByVal dtBestBeforeDate As DateTime, _
                                            ByVal strTransactionPC As String, _
                                            ByVal strTransactionNote As String, _
                                            ByVal blnIsProcessed As Nullable(Of Boolean), _
                                            ByVal shtNoOfRetries As Nullable(Of Short), _
                                            ByVal dtDateProcessed As Nullable(Of DateTime), _
                                            ByVal dtDateFailed As Nullable(Of DateTime), _
                                            ByVal dtDateEntered As Nullable(Of DateTime) _
                                            ) As Guid

        'Build sql string.
        Dim strSQL As String = _
                "INSERT INTO [xGraderPendingTransactions] " & _
                    "([GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered]) " & _
                "VALUES " & _
                    "(@GraderTransactionID, @BatchNo, @LabelTransactionNo, @ProductCode, @GradeCode, @GrowerID, @FieldID, @LotNo, @OperatorCode, @PackedOnDate, @ExpiryOffset, @BestBeforeDate, @TransactionPC, @TransactionNote, @IsProcessed, @NoOfRetries, @DateProcessed, @DateFailed, @DateEntered)"

        ' This overload uses a connection supplied by the caller and never opens, closes or
        ' disposes it. The caller must pass a connection that is already open, and it stays open
        ' afterwards, which lets several inserts reuse one connection. A closed connection makes
        ' ExecuteNonQuery throw, and that error is wrapped like any other.
        Try
            ' As in the first overload, the key is created before any work on the connection. It
            ' is lost if the insert throws.
            Dim guidGraderTransactionID As Guid = Guid.NewGuid
            ' Only the command is disposed at the end of this Using. scConnection is outside any
            ' Using here, so its lifetime stays with the caller.
            Using sqlCommand As New SqlCommand(strSQL, scConnection)
                With sqlCommand
                    'Add parameters.
                    .Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                    .Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                    .Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                    If strProductCode Is Nothing Then
                        .Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                    End If
                    If strGradeCode Is Nothing Then
                        .Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                    End If
                    If strGrowerID Is Nothing Then
                        .Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                    End If
                    If strFieldID Is Nothing Then
                        .Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                    End If
                    If strLotNo Is Nothing Then
                        .Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                    End If
                    ' OperatorCode, PackedOnDate, ExpiryOffset and BestBeforeDate have no null
                    ' branch because their types cannot hold Nothing as NULL. They are always
                    ' written with the value passed.
                    .Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                    .Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                    .Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                    .Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                    .Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                    If strTransactionNote Is Nothing Then
                        .Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                    End If
                    If blnIsProcessed.HasValue = False Then
                        .Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                    End If
                    ' A retry count of 0 and an empty Nullable are stored differently: 0 goes in
                    ' as a number, while no value goes in as NULL.
                    If shtNoOfRetries.HasValue = False Then
                        .Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                    End If
                    If dtDateProcessed.HasValue = False Then
                        .Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                    End If
                    If dtDateFailed.HasValue = False Then
                        .Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                    End If
                    If dtDateEntered.HasValue = False Then
                        .Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If

                    'Execute SQL command.
                    .ExecuteNonQuery()
                End With
            End Using
            ' The return comes after the command is disposed, while scConnection is still open. A
            ' caller can immediately issue further commands on the same connection.
            Return guidGraderTransactionID
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unwrapped here as well.
            Throw
        Catch ex As Exception
            ' The wrapped exception leaves the caller's connection as it was. Cleaning it up after
            ' a failure remains the caller's job.
            Throw New System.ApplicationException("clsDbxGraderPendingTransactions.Insert: Error inserting record to table ""xGraderPendingTransactions"": " & ex.Message, ex)
        End Try

    End Function

    '----------------------------------------------------------
    'This method inserts a record into the table.
    '----------------------------------------------------------
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                                            ByVal guidGraderTransactionID As Guid, _
                                            ByVal lngBatchNo As Long, _
                                            ByVal lngLabelTransactionNo As Long, _
                                            ByVal strProductCode As String, _
                                            ByVal strGradeCode As String, _
                                            ByVal strGrowerID As String, _
                                            ByVal strFieldID As String, _
                                            ByVal strLotNo As String, _
                                            ByVal intOperatorCode As Integer, _
                                            ByVal dtPackedOnDate As DateTime, _
                                            ByVal intExpiryOffset As Integer, _
                                            ByVal dtBestBeforeDate As DateTime, _
                                            ByVal strTransactionPC As String, _
                                            ByVal strTransactionNote As String, _
                                            ByVal blnIsProcessed As Nullable(Of Boolean), _
                                            ByVal shtNoOfRetries As Nullable(Of Short), _
                                            ByVal dtDateProcessed As Nullable(Of DateTime), _
                                            ByVal dtDateFailed As Nullable(Of DateTime), _
                                            ByVal dtDateEntered As Nullable(Of DateTime) _
                                            )

        'Build sql string.
        Dim strSQL As String = _
                "INSERT INTO [xGraderPendingTransactions] " & _
                    "([GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered]) " & _
                "VALUES " & _
                    "(@GraderTransactionID, @BatchNo, @LabelTransactionNo, @ProductCode, @GradeCode, @GrowerID, @FieldID, @LotNo, @OperatorCode, @PackedOnDate, @ExpiryOffset, @BestBeforeDate, @TransactionPC, @TransactionNote, @IsProcessed, @NoOfRetries, @DateProcessed, @DateFailed, @DateEntered)"

        ' This overload combines the two variations: the caller provides both the open connection
        ' and the GraderTransactionID. The method writes the row exactly as given, returns
        ' nothing, and leaves the connection open for the caller to manage.
        Try
            ' The command borrows scConnection without taking ownership. Disposing the command at
            ' the end of the Using does not close the connection.
            Using sqlCommand As New SqlCommand(strSQL, scConnection)
                With sqlCommand
                    'Add parameters.
                    .Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                    ' These two key values are sent as BigInt with no range check. Any Long the
                    ' caller passes is written unchanged.
                    .Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                    .Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                    If strProductCode Is Nothing Then
                        .Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                    End If
                    If strGradeCode Is Nothing Then
                        .Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                    End If
                    If strGrowerID Is Nothing Then
                        .Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                    End If
                    If strFieldID Is Nothing Then
                        .Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                    End If
                    If strLotNo Is Nothing Then
                        .Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                    End If
                    .Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                    .Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                    .Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                    .Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                    .Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                    If strTransactionNote Is Nothing Then
                        .Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                    End If
                    ' As in every overload, False and NULL are kept apart: only an empty Nullable
                    ' becomes DBNull.
                    If blnIsProcessed.HasValue = False Then
                        .Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                    End If
                    If shtNoOfRetries.HasValue = False Then
                        .Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                    End If
                    If dtDateProcessed.HasValue = False Then
                        .Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                    End If
                    If dtDateFailed.HasValue = False Then
                        .Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                    End If
                    If dtDateEntered.HasValue = False Then
                        .Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        .Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                    End If

                    'Execute SQL command.
                    .ExecuteNonQuery()
                End With
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown without wrapping.
            Throw
        Catch ex As Exception
            ' Any SqlClient or conversion error, such as an out-of-range DateTime, arrives here
            ' and is wrapped with the same message as the other overloads. The original exception
            ' is kept as InnerException.
            Throw New System.ApplicationException("clsDbxGraderPendingTransactions.Insert: Error inserting record to table ""xGraderPendingTransactions"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
