' Reads and updates rows of the xGraderPendingTransactions table. Updates identify the row by
' GraderTransactionID and run on a connection and transaction supplied by the caller, so they
' become part of the caller's unit of work. Reads open and close their own connection from
' g_strConnectionString, and return either the first matching row or a whole table, optionally
' filtered, wildcard-matched or sorted. The ParamArray overloads take column names from the
' SqlParameter names by removing the '@', so a parameter named "@LotNo" both names the column and
' supplies the value. Each method rethrows ThreadAbortException unchanged and wraps any other
' failure in an ApplicationException that names the table.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Valtatia.PCSGraderInterface.mdlDeclaration

Partial Friend NotInheritable Class clsDbxGraderPendingTransactions
    ' Method Update() - update all fields in the row
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal guidGraderTransactionID As Guid, _
                             ByVal lngBatchNo As Long, _
                             ByVal lngLabelTransactionNo As Long, _
                             ByVal strProductCode As String, _
                             ByVal strGradeCode As String, _
                             ByVal strGrowerID As String, _
                             ByVal strFieldID As String, _
                             ByVal strLotNo As String, _
                             ByVal intOperatorCode As Integer, _
                             ByVal dtPackedOnDate As Date, _
                             ByVal intExpiryOffset As Integer, _
                             ByVal dtBestBeforeDate As Date, _
                             ByVal strTransactionPC As String, _
                             ByVal strTransactionNote As String, _
                             ByVal blnIsProcessed As Nullable(Of Boolean), _
                             ByVal shtNoOfRetries As Nullable(Of Short), _
                             ByVal dtDateProcessed As Nullable(Of Date), _
                             ByVal dtDateFailed As Nullable(Of Date), _
                             ByVal dtDateEntered As Nullable(Of Date))

        ' Overwrites all eighteen non-key columns of the row whose GraderTransactionID matches, so
        ' callers must pass the current values of any fields they do not intend to change. The
        ' affected-row count from ExecuteNonQuery is discarded, so a key that matches no row
        ' updates nothing and raises no exception.
        Dim strSQLString As String

        ' The command uses the caller's connection and transaction. The connection must already be
        ' open and the transaction must belong to it. This method never opens, commits or rolls
        ' back; those steps stay with the caller.
        Try

            ' Set up the SQL string
            strSQLString = "UPDATE [xGraderPendingTransactions] " & _
                           "SET [BatchNo] = @BatchNo, [LabelTransactionNo] = @LabelTransactionNo, [ProductCode] = @ProductCode, [GradeCode] = @GradeCode, [GrowerID] = @GrowerID, [FieldID] = @FieldID, [LotNo] = @LotNo, [OperatorCode] = @OperatorCode, [PackedOnDate] = @PackedOnDate, [ExpiryOffset] = @ExpiryOffset, [BestBeforeDate] = @BestBeforeDate, [TransactionPC] = @TransactionPC, [TransactionNote] = @TransactionNote, [IsProcessed] = @IsProcessed, [NoOfRetries] = @NoOfRetries, [DateProcessed] = @DateProcessed, [DateFailed] = @DateFailed, [DateEntered] = @DateEntered " & _
                           "WHERE [GraderTransactionID] = @GraderTransactionID"

            ' Create the command and set its parameters
            Using scmdTemp As New SqlCommand(strSQLString, scConnection, stTransaction)
                ' Every parameter is given an explicit SqlDbType, so the column types do not
                ' depend on type inference from the values. The key appears only in the WHERE
                ' clause and is never itself updated.
                scmdTemp.Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                scmdTemp.Parameters.Add("@BatchNo", SqlDbType.BigInt).Value = lngBatchNo
                scmdTemp.Parameters.Add("@LabelTransactionNo", SqlDbType.BigInt).Value = lngLabelTransactionNo
                ' Only a Nothing reference is mapped to DBNull.Value, which sets the column to
                ' NULL. Any other string, including an empty one, is written unchanged. The same
                ' pattern repeats for GradeCode, GrowerID, FieldID and LotNo.
                If strProductCode Is Nothing Then
                    scmdTemp.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@ProductCode", SqlDbType.NVarChar).Value = strProductCode
                End If
                If strGradeCode Is Nothing Then
                    scmdTemp.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@GradeCode", SqlDbType.NVarChar).Value = strGradeCode
                End If
                If strGrowerID Is Nothing Then
                    scmdTemp.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@GrowerID", SqlDbType.NVarChar).Value = strGrowerID
                End If
                If strFieldID Is Nothing Then
                    scmdTemp.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@FieldID", SqlDbType.NVarChar).Value = strFieldID
                End If
                If strLotNo Is Nothing Then
                    scmdTemp.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@LotNo", SqlDbType.NVarChar).Value = strLotNo
                End If
                ' OperatorCode, PackedOnDate, ExpiryOffset and BestBeforeDate are non-nullable
                ' value types, so this overload always writes a value and cannot set these columns
                ' to NULL. A Date outside the SQL DateTime range, such as an uninitialised Date,
                ' is rejected when the command executes and reaches the caller as the wrapped
                ' exception.
                scmdTemp.Parameters.Add("@OperatorCode", SqlDbType.Int).Value = intOperatorCode
                scmdTemp.Parameters.Add("@PackedOnDate", SqlDbType.DateTime).Value = dtPackedOnDate
                scmdTemp.Parameters.Add("@ExpiryOffset", SqlDbType.Int).Value = intExpiryOffset
                scmdTemp.Parameters.Add("@BestBeforeDate", SqlDbType.DateTime).Value = dtBestBeforeDate
                ' Unlike the other string arguments, TransactionPC gets no Nothing-to-DBNull
                ' mapping, so callers are expected to supply a value here.
                scmdTemp.Parameters.Add("@TransactionPC", SqlDbType.NVarChar).Value = strTransactionPC
                If strTransactionNote Is Nothing Then
                    scmdTemp.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@TransactionNote", SqlDbType.NVarChar).Value = strTransactionNote
                End If
                ' A Nullable with no value becomes NULL. A Nullable with a value boxes to its
                ' underlying value, so for example True is stored as bit 1. The same mapping is
                ' applied to NoOfRetries and to the three nullable dates that follow.
                If Not blnIsProcessed.HasValue Then
                    scmdTemp.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@IsProcessed", SqlDbType.Bit).Value = blnIsProcessed
                End If
                If Not shtNoOfRetries.HasValue Then
                    scmdTemp.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@NoOfRetries", SqlDbType.SmallInt).Value = shtNoOfRetries
                End If
                If Not dtDateProcessed.HasValue Then
                    scmdTemp.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@DateProcessed", SqlDbType.DateTime).Value = dtDateProcessed
                End If
                If Not dtDateFailed.HasValue Then
                    scmdTemp.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@DateFailed", SqlDbType.DateTime).Value = dtDateFailed
                End If
                If Not dtDateEntered.HasValue Then
                    scmdTemp.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scmdTemp.Parameters.Add("@DateEntered", SqlDbType.DateTime).Value = dtDateEntered
                End If
                ' Do it
                scmdTemp.ExecuteNonQuery()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.Update: Error updating record in table ""xGraderPendingTransactions"": " & Ex.Message, Ex)

        End Try

    End Sub

    ' Overload to Update() - update specified fields in the row
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal guidGraderTransactionID As Guid, _
                             ByVal ParamArray aspParams() As SqlParameter)

        ' Partial update: only the columns named by the supplied parameters are set, and all other
        ' columns keep their stored values. For example, passing "@IsProcessed" = True and
        ' "@NoOfRetries" = 3 produces "SET [IsProcessed] = @IsProcessed, [NoOfRetries] =
        ' @NoOfRetries WHERE [GraderTransactionID] = @GraderTransactionID".
        Dim strSQLString As String
        Dim strSQLSetList As New List(Of String)

        Try

            ' Parse parameter names to get set list
            For Each spParam As SqlParameter In aspParams
                ' The '@' prefix is required because each name is used twice: with the '@' removed
                ' it becomes the column name, and in full it is the placeholder. The
                ' ApplicationException thrown here is caught by the outer Catch and wrapped again,
                ' so the caller sees it prefixed with the method and table message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' TrimStart removes only leading '@' characters, so "@NoOfRetries" becomes
                    ' "[NoOfRetries] = @NoOfRetries". The name goes into the SQL text as given, so
                    ' it must match a real column, and an unknown name fails when the command
                    ' executes.
                    strSQLSetList.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Set up the SQL string
            strSQLString = "UPDATE [xGraderPendingTransactions] " & _
                           "SET " & String.Join(", ", strSQLSetList.ToArray) & " " & _
                           "WHERE [GraderTransactionID] = @GraderTransactionID"

            ' Create the command and set its parameters
            Using scmdTemp As New SqlCommand(strSQLString, scConnection, stTransaction)
                ' The key parameter is added before the caller's parameters. If aspParams is
                ' empty, the SET list is empty, the server rejects the statement, and the error
                ' surfaces as the wrapped exception.
                scmdTemp.Parameters.Add("@GraderTransactionID", SqlDbType.UniqueIdentifier).Value = guidGraderTransactionID
                ' A SqlParameter can belong to only one command's collection, so callers must pass
                ' new parameter objects on each call rather than reusing ones already attached to
                ' another command.
                scmdTemp.Parameters.AddRange(aspParams)
                ' Do it
                scmdTemp.ExecuteNonQuery()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.Update: Error updating record in table ""xGraderPendingTransactions"": " & Ex.Message, Ex)

        End Try

    End Sub

    ' Method GetDataRow() - get record
    Friend Shared Function GetDataRow() As clsDrxGraderPendingTransactions

        ' Unfiltered lookup: the whole table is read and only its first row is kept. With no ORDER
        ' BY, which row counts as first depends on the server. Returns Nothing when the table is
        ' empty.
        Dim drxGraderPendingTransactions As clsDrxGraderPendingTransactions = Nothing
        Dim strSQLString As String

        Try

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            ' Opens a private connection, so the read runs outside any transaction a caller may be
            ' using with Update.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        ' Using DTX will ensure that Dispose() is called
                        Using dtxGraderPendingTransactions As New clsDtxGraderPendingTransactions
                            ' Fill loads the selected columns into the typed table. The table is
                            ' created inside a Using block so it is disposed once the row has been
                            ' taken from it.
                            sdaSelect.Fill(dtxGraderPendingTransactions)
                            ' We should have a max of 1 row
                            If dtxGraderPendingTransactions.Rows.Count > 0 Then
                                ' The returned row still belongs to the table that the enclosing
                                ' Using block disposes. Only Rows(0) is kept, and any further rows
                                ' are dropped.
                                drxGraderPendingTransactions = dtxGraderPendingTransactions.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                ' Closes the connection on the success path. On an exception, End Using disposes
                ' the connection instead.
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        ' Nothing here means no row was found. It is not an error, so callers must check for it.
        Return drxGraderPendingTransactions

    End Function

    ' Overload to GetDataRow() - get record
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxGraderPendingTransactions

        ' Builds equality filters joined with AND from the supplied parameters and returns the
        ' first matching row. For example, "@GrowerID" = "G1" and "@LotNo" = "L7" give "WHERE
        ' [GrowerID] = @GrowerID AND [LotNo] = @LotNo". Returns Nothing when no row matches.
        Dim drxGraderPendingTransactions As clsDrxGraderPendingTransactions = Nothing
        Dim strSQLString As String
        Dim strSQLWhereList As New List(Of String)

        Try

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            ' Parse parameter names to get where list
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name, not just the start, so "@LotNo"
                    ' becomes "LotNo". The full name stays as the placeholder.
                    strSQLWhereList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With no parameters, no WHERE clause is added and the result is the same as the
            ' parameterless overload.
            If strSQLWhereList.Count > 0 Then
                ' Join here is the Visual Basic Strings.Join, which behaves the same as
                ' String.Join with the separator given second.
                strSQLString &= " WHERE " & Join(strSQLWhereList.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    ' Each placeholder in the WHERE text was built from one of these parameters,
                    ' so every placeholder has a matching parameter. A parameter whose Value is
                    ' DBNull is compared with "=", which under ANSI null handling matches no row.
                    scmdSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        ' Using DTX will ensure that Dispose() is called
                        Using dtxGraderPendingTransactions As New clsDtxGraderPendingTransactions
                            sdaSelect.Fill(dtxGraderPendingTransactions)
                            ' We should have a max of 1 row
                            If dtxGraderPendingTransactions.Rows.Count > 0 Then
                                drxGraderPendingTransactions = dtxGraderPendingTransactions.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        Return drxGraderPendingTransactions

    End Function

    ' Overload to GetDataRow() - get record with wildcards
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxGraderPendingTransactions

        ' Like GetDataRow(ParamArray), but string values are compared with LIKE so that '%' and
        ' '_' act as wildcards. For example, "@LotNo" = "L7%" matches the first lot number
        ' starting with "L7". Non-string values still use equality.
        Dim drxGraderPendingTransactions As clsDrxGraderPendingTransactions = Nothing
        Dim strSQLString As String
        Dim strSQLWhereList As New List(Of String)

        Try

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            ' Parse parameter names to get where list
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The operator is chosen by the runtime type of Value, not by the parameter's
                    ' SqlDbType. A Guid, a number or DBNull.Value uses "=". A string with no
                    ' wildcard characters matches like an equality test.
                    If TypeOf spParam.Value Is String Then
                        strSQLWhereList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                    Else
                        strSQLWhereList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            If strSQLWhereList.Count > 0 Then
                strSQLString &= " WHERE " & Join(strSQLWhereList.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    scmdSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        ' Using DTX will ensure that Dispose() is called
                        Using dtxGraderPendingTransactions As New clsDtxGraderPendingTransactions
                            sdaSelect.Fill(dtxGraderPendingTransactions)
                            ' We should have a max of 1 row
                            If dtxGraderPendingTransactions.Rows.Count > 0 Then
                                drxGraderPendingTransactions = dtxGraderPendingTransactions.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        Return drxGraderPendingTransactions

    End Function

    ' Overload to GetDataRow() - get record
    Friend Shared Function GetDataRow(ByVal guidGraderTransactionID As Guid) As clsDrxGraderPendingTransactions

        ' Direct lookup by primary identifier. AddWithValue infers UniqueIdentifier from the Guid
        ' argument. Returns Nothing when no row has this ID.
        Dim drxGraderPendingTransactions As clsDrxGraderPendingTransactions = Nothing
        Dim strSQLString As String

        Try

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    scmdSelect.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        ' Using DTX will ensure that Dispose() is called
                        Using dtxGraderPendingTransactions As New clsDtxGraderPendingTransactions
                            sdaSelect.Fill(dtxGraderPendingTransactions)
                            ' We should have a max of 1 row
                            If dtxGraderPendingTransactions.Rows.Count > 0 Then
                                ' If several rows were returned, only the first would be kept.
                                ' Nothing is returned when the ID is not found.
                                drxGraderPendingTransactions = dtxGraderPendingTransactions.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        Return drxGraderPendingTransactions

    End Function


    ' Method GetDataTable() - get table (no filter or sorting)
    Friend Shared Function GetDataTable() As clsDtxGraderPendingTransactions

        ' Returns every row with no filter or order. The table is not wrapped in Using here,
        ' because it is handed to the caller, who owns it and is responsible for disposing it.
        Dim dtxGraderPendingTransactions As clsDtxGraderPendingTransactions
        Dim strSQLString As String

        Try

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        ' The table is created and filled only after the connection opens
                        ' successfully. If any step fails, the exception propagates and no table
                        ' is returned.
                        dtxGraderPendingTransactions = New clsDtxGraderPendingTransactions
                        sdaSelect.Fill(dtxGraderPendingTransactions)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        Return dtxGraderPendingTransactions

    End Function

    ' Overload to GetDataTable() - get table sorted
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxGraderPendingTransactions

        ' ORDER BY cannot be passed as a parameter, so the sort text is checked against a
        ' whitelist pattern before it is concatenated into the SQL.
        Dim dtxGraderPendingTransactions As clsDtxGraderPendingTransactions
        Dim strSQLString As String

        Try

            ' Only column names, brackets, commas and sort keywords are allowed in the sort expression
            If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' The pattern accepts one or more comma-separated names made of word characters,
                ' dots and brackets, each optionally followed by ASC or DESC in any letter case.
                ' "[BatchNo] DESC, LotNo" passes. "BatchNo; DELETE", "BatchNo DESCENDING" and
                ' Nothing are rejected, and the rejection is wrapped by the outer Catch.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        ' Runs only after the sort text has passed the check, so a rejected
                        ' expression never opens a connection.
                        dtxGraderPendingTransactions = New clsDtxGraderPendingTransactions
                        sdaSelect.Fill(dtxGraderPendingTransactions)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        Return dtxGraderPendingTransactions

    End Function

    ' Overload to GetDataTable() - get table filtered
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPendingTransactions

        ' Returns all rows matching every supplied parameter by equality. With no parameters it
        ' returns the whole table, like the parameterless overload.
        Dim dtxGraderPendingTransactions As clsDtxGraderPendingTransactions
        Dim strSQLString As String
        Dim strSQLWhereList As New List(Of String)

        Try

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            ' Parse parameter names to get where list
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' For example, "@BatchNo" = 42L becomes "[BatchNo] = @BatchNo". Trim removes
                    ' the '@' from both ends of the name.
                    strSQLWhereList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next

            If strSQLWhereList.Count > 0 Then
                strSQLString &= " WHERE " & Join(strSQLWhereList.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    ' The caller's parameter objects are moved into this command's collection.
                    ' They cannot be attached to another command afterwards.
                    scmdSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        dtxGraderPendingTransactions = New clsDtxGraderPendingTransactions
                        sdaSelect.Fill(dtxGraderPendingTransactions)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        Return dtxGraderPendingTransactions

    End Function

    ' Overload to GetDataTable() - get table filtered and sorted
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPendingTransactions

        ' Combines equality filters with a validated sort. The WHERE clause is appended before
        ' ORDER BY because SQL requires that order. For example, "@IsProcessed" = False with
        ' "DateEntered ASC" gives "... WHERE [IsProcessed] = @IsProcessed ORDER BY DateEntered
        ' ASC".
        Dim dtxGraderPendingTransactions As clsDtxGraderPendingTransactions
        Dim strSQLString As String
        Dim strSQLWhereList As New List(Of String)

        Try

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            ' Parse parameter names to get where list
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    strSQLWhereList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next

            If strSQLWhereList.Count > 0 Then
                strSQLString &= " WHERE " & Join(strSQLWhereList.ToArray, " AND ")
            End If

            ' Only column names, brackets, commas and sort keywords are allowed in the sort expression
            If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' The check runs after the WHERE text is built but before any connection is
                ' opened, so an invalid sort costs no database round trip. It uses the same
                ' whitelist pattern as GetDataTableSort(String).
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' Appended only after validation. Only the whitelisted sort text is joined into the
            ' SQL here.
            strSQLString &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    scmdSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        dtxGraderPendingTransactions = New clsDtxGraderPendingTransactions
                        sdaSelect.Fill(dtxGraderPendingTransactions)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        Return dtxGraderPendingTransactions

    End Function

    ' Overload to GetDataTable() - get table filtered with wildcards
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPendingTransactions

        ' Returns every matching row. String values use LIKE and all other values use "=". With no
        ' parameters the whole table is returned.
        Dim dtxGraderPendingTransactions As clsDtxGraderPendingTransactions
        Dim strSQLString As String
        Dim strSQLWhereList As New List(Of String)

        Try

            ' Set up the SQL string
            strSQLString = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            ' Parse parameter names to get where list
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' As in GetDataRowLike, the runtime type of Value decides the operator. For
                    ' example, "@GrowerID" = "G%" gives "[GrowerID] LIKE @GrowerID", while
                    ' "@BatchNo" = 42L gives "[BatchNo] = @BatchNo".
                    If TypeOf spParam.Value Is String Then
                        strSQLWhereList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                    Else
                        strSQLWhereList.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            If strSQLWhereList.Count > 0 Then
                strSQLString &= " WHERE " & Join(strSQLWhereList.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmdSelect As New SqlCommand(strSQLString, scConnection)
                    scmdSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New SqlDataAdapter(scmdSelect)
                        dtxGraderPendingTransactions = New clsDtxGraderPendingTransactions
                        ' The filled table goes to the caller, who owns it and is responsible for
                        ' disposing it. An empty result is an empty table, never Nothing.
                        sdaSelect.Fill(dtxGraderPendingTransactions)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ExThreadAbort As Threading.ThreadAbortException

            ' Do not consume it

            Throw

        Catch Ex As Exception

            ' Consume, wrap and pass up the exception

            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & Ex.Message, Ex)
        End Try

        Return dtxGraderPendingTransactions

    End Function

End Class
