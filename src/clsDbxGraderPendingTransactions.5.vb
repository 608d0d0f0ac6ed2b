' Reads rows of the xGraderPendingTransactions table into the typed classes
' clsDsxGraderPendingTransactions (set), clsDtxGraderPendingTransactions (table) and
' clsDrxGraderPendingTransactions (row). Every query selects the same nineteen columns, and the
' overloads differ only in their filter and sort. A filter is either none, a Guid matched against
' GraderTransactionID, or a ParamArray of SqlParameter objects, each turned into "[Column] =
' @Column" or, in the Like variants, "LIKE" for string values. Sort variants append an ORDER BY
' that first passes through ValidateOrderBy. GetRecordLike opens its own connection, while every
' other query method runs on the connection the caller passes in.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxGraderPendingTransactions

#Region "Operators: Get"

    ''' <summary>
    ''' Retrieves a record (or records) from the database in tabular format, based on the parameters passed in
    ''' </summary>
    ''' <param name="aspParams">SqlParameter objects in the following format: new SqlParameter("@ParameterName", objValue)</param>
    ''' <returns>clsDsxGraderPendingTransactions</returns>
    ''' <remarks>Creates a new clsDsxGraderPendingTransactions object every time it is called</remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPendingTransactions
        ' The whole body sits in one Try, so the '@' check, connection failures, cast errors and
        ' SQL errors all reach the same Catch and leave as one ApplicationException.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            ' Holds one condition per parameter; the list is joined with " AND ", so a row is
            ' returned only when every condition holds.
            Dim lsWhere As New List(Of String)
            Dim dsReturn As clsDsxGraderPendingTransactions

            ' With no parameters this unfiltered query runs as is and returns the entire table.
            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            'Build the WHERE clause if needed and append it to strSQL
            For Each spParam In aspParams
                'Make sure they are valid param references
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Each name supplies both the column and the placeholder, so "@LotNo" gives
                    ' [LotNo] and @LotNo. A name without '@' is rejected before any SQL runs, and
                    ' this exception is then rewrapped by the general Catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' String values get LIKE so that callers can put wildcards inside the value:
                    ' Value "AB%" for @LotNo matches lots starting with AB. Non-string values,
                    ' including DBNull.Value and Nothing, fall to the equality branch.
                    If TypeOf (spParam.Value) Is String Then
                        ' Trim strips every '@' at either end of the name, so "@GradeCode" becomes
                        ' "[GradeCode] LIKE @GradeCode".
                        lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] LIKE " & spParam.ParameterName)
                    Else
                        ' An equality test against a DBNull value is unknown under SQL's default
                        ' null handling, so such a condition matches no row.
                        lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            ' With zero parameters no WHERE is added and every row of the table is read.
            If lsWhere.Count > 0 Then
                ' With @BatchNo holding an Integer and @LotNo holding a String, the query gains "
                ' WHERE [BatchNo] = @BatchNo AND [LotNo] LIKE @LotNo".
                strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")
            End If

            ' Unlike the other query methods, this one owns its connection, which it builds from
            ' the module-level connection string, and closes it itself.
            Using scConnection As New SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' The same SqlParameter objects are attached, so the placeholders written into
                    ' the WHERE text bind to them by name. A SqlParameter already held by another
                    ' command's collection is rejected by AddRange, so callers need fresh objects
                    ' for each call.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' A new set is created on each call, so results from earlier calls are
                        ' never merged into it.
                        dsReturn = New clsDsxGraderPendingTransactions
                        ' The DirectCast selects the Fill(DataSet, String) overload, which loads
                        ' the rows into the set's table named xGraderPendingTransactions and
                        ' creates that table if the set lacks it.
                        sdaAdapter.Fill(DirectCast(dsReturn, DataSet), "xGraderPendingTransactions")

                    End Using

                End Using

                ' By this point dsReturn is filled and holds disconnected copies of the rows, so
                ' closing the connection does not affect the result.
                scConnection.Close()

            End Using

            ' The set is returned even when nothing matched; its table is then simply empty.
            Return dsReturn
        Catch x As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as is, so it is not wrapped into an
            ' ApplicationException like other errors.
            Throw
        Catch x As Exception
            ' Every other failure is wrapped with the table name prefixed, and the original
            ' exception is kept as the inner exception.
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetRecord: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole table and keeps only its first row, or Nothing when the table is empty. With
    ''' no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDrxGraderPendingTransactions
        ' Starts as Nothing so that an empty result falls through to return Nothing without a
        ' separate branch.
        Dim drReturn As clsDrxGraderPendingTransactions = Nothing
        Try
            Dim strSQL As String

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtTemp As New clsDtxGraderPendingTransactions

                        ' Fill opens the passed connection if it is closed and closes it again
                        ' afterwards; an already open connection is left open, so callers may
                        ' share one across several calls.
                        sdaAdapter.Fill(dtTemp)

                        If dtTemp.Rows.Count > 0 Then
                            ' The cast relies on the typed table producing
                            ' clsDrxGraderPendingTransactions rows. The returned row still belongs
                            ' to dtTemp, so its Table property refers to that temporary table.
                            drReturn = DirectCast(dtTemp.Rows(0), clsDrxGraderPendingTransactions)
                        End If

                    End Using

                End Using

            End Using

            Return drReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxGraderPendingTransactions
        Dim drReturn As clsDrxGraderPendingTransactions = Nothing
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim lsWhere As New List(Of String)

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            'Build the WHERE clause if needed and append it to strSQL
            For Each spParam In aspParams
                'Make sure they are valid param references
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Unlike the Like variants, a string value here must match exactly, and a '%'
                    ' in it is compared as a literal character.
                    lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] = " & spParam.ParameterName)
                End If
            Next
            If lsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Placeholders in the built WHERE text bind by name to these objects, so each name
                ' must appear once; the same name twice would add two identical conditions with
                ' duplicate placeholders.
                scCommand.Parameters.AddRange(aspParams)

                ' The adapter and the temporary table share one Using and are both disposed when
                ' the block ends, after the first row has been taken.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand), _
                 dtTemp As New clsDtxGraderPendingTransactions

                    sdaAdapter.Fill(dtTemp)

                    If dtTemp.Rows.Count > 0 Then
                        drReturn = DirectCast(dtTemp.Rows(0), clsDrxGraderPendingTransactions)
                    End If

                End Using

            End Using

            Return drReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same mixed LIKE and equality filter as GetRecordLike, but runs on the caller's
    ''' connection and returns only the first matching row, or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxGraderPendingTransactions
        Dim drReturn As clsDrxGraderPendingTransactions = Nothing
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim lsWhere As New List(Of String)

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            'Build the WHERE clause if needed and append it to strSQL
            For Each spParam In aspParams
                'Make sure they are valid param references
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf (spParam.Value) Is String Then
                        ' Mixing types is allowed: @ProductCode "A%" and @IsProcessed False give
                        ' [ProductCode] LIKE @ProductCode AND [IsProcessed] = @IsProcessed.
                        lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] LIKE " & spParam.ParameterName)
                    Else
                        lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If lsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand), _
                 dtTemp As New clsDtxGraderPendingTransactions

                    ' When several rows match the pattern, the query has no ORDER BY, so which one
                    ' lands at index 0 is not fixed.
                    sdaAdapter.Fill(dtTemp)

                    If dtTemp.Rows.Count > 0 Then
                        drReturn = DirectCast(dtTemp.Rows(0), clsDrxGraderPendingTransactions)
                    End If

                End Using

            End Using

            Return drReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a row by GraderTransactionID using a fixed WHERE clause, so no caller-built text
    ''' reaches the SQL.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGraderTransactionID As Guid) As clsDrxGraderPendingTransactions
        Dim drReturn As clsDrxGraderPendingTransactions = Nothing
        Try
            Dim strSQL As String

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' AddWithValue infers the SQL type from the Guid, so the value is sent as
                ' uniqueidentifier.
                scCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtTemp As New clsDtxGraderPendingTransactions

                        sdaAdapter.Fill(dtTemp)

                        ' Zero rows leaves drReturn as Nothing, so callers must check the result
                        ' before using it.
                        If dtTemp.Rows.Count > 0 Then
                            drReturn = DirectCast(dtTemp.Rows(0), clsDrxGraderPendingTransactions)
                        End If

                    End Using

                End Using

            End Using

            Return drReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Returns a new table holding every row. It is empty, not Nothing, when the table has no rows.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim dtReturn As clsDtxGraderPendingTransactions

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Created inside the adapter's Using, but it outlives that block because it is
                    ' returned rather than disposed.
                    dtReturn = New clsDtxGraderPendingTransactions
                    sdaAdapter.Fill(dtReturn)

                End Using

            End Using

            Return dtReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' strOrderBy is checked while the SQL string is built, so an invalid clause throws before any
    ''' query runs. A valid clause is inserted verbatim: "BatchNo DESC, LotNo" gives "... ORDER BY
    ''' BatchNo DESC, LotNo".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim dtReturn As clsDtxGraderPendingTransactions

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtReturn = New clsDtxGraderPendingTransactions
                    sdaAdapter.Fill(dtReturn)

                End Using

            End Using

            Return dtReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row matching all equality conditions. With no parameters, the result is the
    ''' same as the single-argument GetDataTable.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim lsWhere As New List(Of String)
            Dim dtReturn As clsDtxGraderPendingTransactions

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            'Build the WHERE clause if needed and append it to strSQL
            For Each spParam In aspParams
                'Make sure they are valid param references
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Every parameter is compared with "=", whatever its value type; the LIKE
                    ' branch exists only in the Like variants.
                    lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] = " & spParam.ParameterName)
                End If
            Next
            If lsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtReturn = New clsDtxGraderPendingTransactions
                    sdaAdapter.Fill(dtReturn)

                End Using

            End Using

            Return dtReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter with a validated sort and returns all matching rows in the
    ''' requested order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim lsWhere As New List(Of String)
            Dim dtReturn As clsDtxGraderPendingTransactions

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            'Build the WHERE clause if needed and append it to strSQL
            For Each spParam In aspParams
                'Make sure they are valid param references
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] = " & spParam.ParameterName)
                End If
            Next
            If lsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")
            End If
            ' Appended after the optional WHERE because SQL requires ORDER BY to follow it. With
            ' no parameters, the query reads the whole table, sorted.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtReturn = New clsDtxGraderPendingTransactions
                    sdaAdapter.Fill(dtReturn)

                End Using

            End Using

            Return dtReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Table counterpart of GetDataRowLike: it returns every row matching the mixed LIKE and
    ''' equality filter instead of just the first one.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim lsWhere As New List(Of String)
            Dim dtReturn As clsDtxGraderPendingTransactions

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            'Build the WHERE clause if needed and append it to strSQL
            For Each spParam In aspParams
                'Make sure they are valid param references
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf (spParam.Value) Is String Then
                        lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] LIKE " & spParam.ParameterName)
                    Else
                        lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If lsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtReturn = New clsDtxGraderPendingTransactions
                    sdaAdapter.Fill(dtReturn)

                End Using

            End Using

            Return dtReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim lsWhere As New List(Of String)
            Dim dtReturn As clsDtxGraderPendingTransactions

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            'Build the WHERE clause if needed and append it to strSQL
            For Each spParam In aspParams
                'Make sure they are valid param references
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf (spParam.Value) Is String Then
                        lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] LIKE " & spParam.ParameterName)
                    Else
                        lsWhere.Add(("[" & spParam.ParameterName.Trim(New Char() {CChar("@")})) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If lsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")
            End If
            ' The sort text is validated only after the WHERE is built, so a bad '@' name is
            ' reported before a bad ORDER BY.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtReturn = New clsDtxGraderPendingTransactions
                    sdaAdapter.Fill(dtReturn)

                End Using

            End Using

            Return dtReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same Guid lookup as GetDataRow(scConnection, Guid) but returns the result as a
    ''' table, which is empty when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGraderTransactionID As Guid) As clsDtxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim dtReturn As clsDtxGraderPendingTransactions

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtReturn = New clsDtxGraderPendingTransactions
                    sdaAdapter.Fill(dtReturn)

                End Using

            End Using

            Return dtReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' The sort is applied after the Guid filter, and its ORDER BY text is validated the same way
    ''' as in the other Sort methods.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidGraderTransactionID As Guid) As clsDtxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim dtReturn As clsDtxGraderPendingTransactions

            ' ValidateOrderBy runs while this string is built, so an invalid sort throws before
            ' the command is created.
            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtReturn = New clsDtxGraderPendingTransactions
                    sdaAdapter.Fill(dtReturn)

                End Using

            End Using

            Return dtReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Loads all rows into a new typed set's xGraderPendingTransactions table on the caller's
    ''' connection; GetRecordLike instead filters and opens its own connection.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsxGraderPendingTransactions
        Try
            Dim strSQL As String
            Dim dsReturn As clsDsxGraderPendingTransactions

            strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsReturn = New clsDsxGraderPendingTransactions
                    ' As in GetRecordLike, the cast picks the overload that fills the named table
                    ' inside the typed set.
                    sdaAdapter.Fill(DirectCast(dsReturn, DataSet), "xGraderPendingTransactions")

                End Using

            End Using

            Return dsReturn

        Catch x As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & x.Message, x)
        End Try
    End Function

    'Only plain column references, each with an optional sort direction, may be used in ORDER BY
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' Nothing is treated as an empty string. Splitting on commas yields at least one term, and
        ' an empty or blank term fails the pattern, so Nothing, "" and "LotNo," all throw.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            ' Each term may have one prefix ending in a dot, then a name; each part may be
            ' bracketed, and an ASC or DESC in any case may follow. "dbo.[LotNo] desc" passes,
            ' while "LEN(LotNo)" and "LotNo NULLS" fail because parentheses and other words do not
            ' match.
            If Not Regex.IsMatch(strTerm, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
                ' The message carries the whole clause. The calling methods build SQL inside their
                ' Try, so this is rewrapped with their own prefix.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next
        ' The input is returned unchanged, so the text inserted into the query is exactly the text
        ' that was checked.
        Return strOrderBy
    End Function

#End Region

End Class
