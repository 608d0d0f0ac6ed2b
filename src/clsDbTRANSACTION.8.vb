' Reads rows of the SQL Server table TRANSACTION through SqlClient and returns them in one of
' three forms: a filled clsDsTRANSACTION data set, a clsDtTRANSACTION table, or the first row as
' clsDrTRANSACTION. Every method issues the same 26-column SELECT. The filtering variants turn
' each SqlParameter the caller supplies into a WHERE term named after its column and join the
' terms with AND. The Like variants compare string values with LIKE, and the Sort variants append
' caller text after ORDER BY. Commands run on the caller's connection, and all but GetRecord and
' GetRecordLike also enlist in the caller's SqlTransaction. Any failure other than a thread abort
' reaches the caller as an ApplicationException that wraps the original error.
Partial Friend NotInheritable Class clsDbTRANSACTION

#Region "Select"

    ''' <summary>
    ''' Fills a clsDsTRANSACTION with records from the table "TRANSACTION".
    ''' </summary>
    ''' <param name="scConnection">A connection to the database.</param>
    ''' <param name="aspParams">Paramaters to limit the retrieved records.
    ''' The paramater names must match exactly the column names you wish
    ''' to use to filter the records.</param>
    ''' <returns>clsDsTRANSACTION</returns>
    ''' <remarks>Paramter names should be the same as the associated column names.</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) _
            As clsDsTRANSACTION
        ' Everything, including the parameter-name check, sits inside this Try, so a bad name
        ' surfaces through the wrapping Catch. For example, a parameter named "fldGradeCode"
        ' yields "clsDbTRANSACTION.GetRecord: Error retrieving data from table "TRANSACTION":
        ' Parameter name missing leading '@'. Parameter: fldGradeCode".
        Try
            Dim strSelectCmd As String
            ' Collects one condition per parameter. It stays empty when the ParamArray is called
            ' with no arguments, and then the whole table is read.
            Dim aliWhere As New List(Of String)
            ' TRANSACTION is bracketed because it is a reserved word in T-SQL. The column list is
            ' the same in every method here, so the filled rows always have the same shape
            ' whichever method is used.
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each sp As Data.SqlClient.SqlParameter In aspParams
                ' The column name is taken from the parameter name itself, so a name without the
                ' '@' prefix cannot be mapped to a column and is rejected.
                If sp.ParameterName.StartsWith("@") Then
                    ' Trim strips '@' from both ends, so "@fldProductCode" becomes the term
                    ' "[fldProductCode] = @fldProductCode". The value stays in the parameter and
                    ' never enters the SQL text.
                    aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                Else
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
            Next
            ' Adding WHERE only when there is a condition keeps the empty-parameter case valid
            ' SQL.
            If aliWhere.Count > 0 Then
                ' With @fldProductCode and @fldGradeCode the command ends "WHERE [fldProductCode]
                ' = @fldProductCode AND [fldGradeCode] = @fldGradeCode", so a row must satisfy
                ' every supplied condition to be returned.
                strSelectCmd &= " WHERE " & Join(aliWhere.ToArray, " AND ")
            End If

            ' No transaction is given to this command. SqlClient refuses to run a command without
            ' one on a connection that has a pending local transaction, so this function suits
            ' connections with no open transaction.
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection)
                ' The same parameter objects that shaped the WHERE text are attached, so the names
                ' in the SQL and in the collection always agree. AddRange throws if a parameter is
                ' already held by another command's collection.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Filling the data set under the name "TRANSACTION" puts the rows into its
                    ' table of that name. SqlDataAdapter opens a closed connection for the call
                    ' and closes it again, but leaves an already open connection open.
                    GetRecord = New clsDsTRANSACTION
                    daMain.Fill(GetRecord, "TRANSACTION")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' A thread abort is rethrown as itself instead of being wrapped, so callers still see
            ' the abort.
            Throw

        Catch ex As Exception
            ' Every other error, whether from the server or from the name check, is wrapped with
            ' the method and table name, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbTRANSACTION.GetRecord: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Fills a clsDsTRANSACTION with records from the table "TRANSACTION".
    ''' </summary>
    ''' <param name="scConnection">A connection to the database.</param>
    ''' <param name="aspParams">Paramaters to limit the retrieved records.
    ''' The paramater names must match exactly the column names you wish
    ''' to use to filter the records.</param>
    ''' <returns>clsDsTRANSACTION</returns>
    ''' <remarks>Paramter names should be the same as the associated column names.
    ''' String parameters are matched with LIKE instead of =.</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) _
            As clsDsTRANSACTION
        Try
            Dim strSelectCmd As String
            Dim aliWhere As New List(Of String)
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each sp As Data.SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") Then
                    ' The test looks at the runtime type of the value, one parameter at a time.
                    ' Only String values get LIKE, so the wildcards % and _ inside them act as
                    ' patterns: "AB%" for @fldProductCode matches every product code starting with
                    ' AB. Numbers, dates, DBNull and Nothing fall through to '='.
                    If TypeOf sp.Value Is String Then
                        aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                    Else
                        aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                    End If
                Else
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
            Next
            If aliWhere.Count > 0 Then
                ' The terms are joined with AND, as in GetRecord, so a pattern term and an exact
                ' term must both hold for a row.
                strSelectCmd &= " WHERE " & Join(aliWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection)
                ' The same parameter objects that produced the LIKE or '=' terms are attached, so
                ' a pattern string is sent as a parameter value, not as SQL text.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    GetRecordLike = New clsDsTRANSACTION
                    daMain.Fill(GetRecordLike, "TRANSACTION")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetRecord: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty. With no ORDER
    ''' BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction _
            ) As clsDrTRANSACTION
        ' Starts as Nothing so that an empty result returns Nothing instead of raising an error.
        Dim drReturn As clsDrTRANSACTION = Nothing
        Try
            Dim strSelectCmd As String
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            ' Passing stTransaction enlists the command in the caller's transaction. It may be
            ' Nothing when the connection has no transaction open.
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    ' The typed table exists only for this call. The row taken from it is what the
                    ' caller receives.
                    Using dtMain As New clsDtTRANSACTION
                        daMain.Fill(dtMain)
                        ' With zero rows drReturn stays Nothing, so callers must test the result
                        ' before using it.
                        If (dtMain.Rows.Count > 0) Then
                            drReturn = dtMain.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataRow: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try
        ' Reached only after a successful fill, because every error path leaves through a Throw.
        Return drReturn
    End Function


    ''' <summary>
    ''' Filters by column-named parameters joined with AND, as GetRecord does. When several rows
    ''' match, only the first one the server returns comes back. With no parameters it behaves like
    ''' the unfiltered overload.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter _
            ) As clsDrTRANSACTION
        Dim drReturn As clsDrTRANSACTION = Nothing
        Try
            Dim strSelectCmd As String
            Dim aliWhere As New List(Of String)
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each sp As Data.SqlClient.SqlParameter In aspParams
                ' The '@' check must run before any SQL is built, because the column name is
                ' derived from the parameter name.
                If sp.ParameterName.StartsWith("@") Then
                    aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                Else
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
            Next
            If aliWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(aliWhere.ToArray, " AND ")
            End If
            ' The command is created only once the WHERE text is final, and it runs in the
            ' caller's transaction.
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    Using dtMain As New clsDtTRANSACTION
                        daMain.Fill(dtMain)
                        ' Extra matching rows are read into dtMain but discarded. Only row 0 is
                        ' handed back.
                        If (dtMain.Rows.Count > 0) Then
                            drReturn = dtMain.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataRow: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try
        Return drReturn
    End Function


    ''' <summary>
    ''' Works like the filtered GetDataRow, except that string values are compared with LIKE. A
    ''' pattern may match many rows, and only the first the server returns is given back.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter _
            ) As clsDrTRANSACTION
        Dim drReturn As clsDrTRANSACTION = Nothing
        Try
            Dim strSelectCmd As String
            Dim aliWhere As New List(Of String)
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each sp As Data.SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") Then
                    ' One call can mix patterns and exact matches. With @fldProductCode = "AB%"
                    ' and @fldBatchID = 7 the terms are "[fldProductCode] LIKE @fldProductCode AND
                    ' [fldBatchID] = @fldBatchID".
                    If TypeOf sp.Value Is String Then
                        aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                    Else
                        aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                    End If
                Else
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
            Next
            If aliWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(aliWhere.ToArray, " AND ")
            End If
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    Using dtMain As New clsDtTRANSACTION
                        daMain.Fill(dtMain)
                        If (dtMain.Rows.Count > 0) Then
                            ' Only the first row is returned, and Nothing is returned when the
                            ' pattern matches no rows.
                            drReturn = dtMain.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataRow: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try
        Return drReturn
    End Function


    ''' <summary>
    ''' Looks up a row by key. The ID is the only filter, and when no row has that ID the result is
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction, _
            ByVal lngfldTransactionID As Long _
            ) As clsDrTRANSACTION
        Dim drReturn As clsDrTRANSACTION = Nothing
        Try
            Dim strSelectCmd As String
            ' The WHERE clause is fixed text here, so no parameter-name check is needed.
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID"
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                ' AddWithValue infers bigint from the Long argument. With ID 42 the command
                ' selects the rows whose fldTransactionID equals 42.
                cmdToExecute.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    Using dtMain As New clsDtTRANSACTION
                        daMain.Fill(dtMain)
                        ' If the ID matched more than one row, only the first would be kept.
                        If (dtMain.Rows.Count > 0) Then
                            drReturn = dtMain.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataRow: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try
        Return drReturn
    End Function


    ''' <summary>
    ''' Loads the whole table inside the caller's transaction. An empty table yields an empty
    ''' clsDtTRANSACTION, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction _
            ) As clsDtTRANSACTION
        Try
            Dim strSelectCmd As String
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    ' Assigning to the function name sets the return value, so the new table is
                    ' returned even when Fill adds no rows.
                    GetDataTable = New clsDtTRANSACTION
                    daMain.Fill(GetDataTable)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try
    End Function


    ''' <summary>
    ''' Returns every row, ordered by strOrderBy. That argument is raw SQL such as
    ''' "[fldTransactionDateTime] DESC" and is appended to the command text exactly as given.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction _
            ) As clsDtTRANSACTION
        Try
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse strOrderBy.Contains("'")) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            Dim strSelectCmd As String
            ' The server parses the order text, so a misspelt column name fails only when Fill
            ' runs, and the error reaches the caller wrapped.
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] ORDER BY " & strOrderBy
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    ' A fresh table is created on each call, so results from earlier calls are
                    ' never mixed in.
                    GetDataTableSort = New clsDtTRANSACTION
                    daMain.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try
    End Function


    ''' <summary>
    ''' Returns all matching rows instead of only the first. The WHERE rules are those of GetRecord,
    ''' but the command runs in the caller's transaction and fills a typed table instead of a data
    ''' set.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter _
            ) As clsDtTRANSACTION
        Try
            Dim strSelectCmd As String
            Dim aliWhere As New List(Of String)
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each sp As Data.SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") Then
                    aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                Else
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
            Next
            If aliWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(aliWhere.ToArray, " AND ")
            End If
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                ' Parameters are attached only after the loop has accepted every name, so a
                ' rejected name never reaches the command.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    ' With no matching rows the caller gets an empty table, not Nothing.
                    GetDataTable = New clsDtTRANSACTION
                    daMain.Fill(GetDataTable)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try
    End Function


    ''' <summary>
    ''' Combines the AND-joined filters with an ordering. The order text is appended after the WHERE
    ''' loop because SQL requires WHERE to come before ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter _
            ) As clsDtTRANSACTION
        Try
            Dim strSelectCmd As String
            Dim aliWhere As New List(Of String)
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each sp As Data.SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") Then
                    aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                Else
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
            Next
            If aliWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(aliWhere.ToArray, " AND ")
            End If
            ' In this method the order text is checked after the parameter names. A call with both
            ' a bad name and bad order text therefore reports the name.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse strOrderBy.Contains("'")) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' With filter @fldOperatorCode and order "[fldTransactionDateTime] DESC", the command
            ' ends "WHERE [fldOperatorCode] = @fldOperatorCode ORDER BY [fldTransactionDateTime]
            ' DESC".
            strSelectCmd &= " ORDER BY " & strOrderBy
            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daMain As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    GetDataTableSort = New clsDtTRANSACTION
                    daMain.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try
    End Function


    ''' <summary>
    ''' Fills a clsDtTRANSACTION object.
    ''' </summary>
    ''' <param name="scConnection">A connection to the database.</param>
    ''' <param name="aspParams">Optional parameters to specify fields and values of records to return.</param>
    ''' <returns>clsDtTRANSACTION</returns>
    ''' <remarks>Paramter names should be the same as the associated column names.
    ''' String parameters are matched with LIKE instead of =.</remarks>
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter _
            ) As clsDtTRANSACTION
        Try
            Dim strSelectCmd As String
            Dim aliWhere As New List(Of String)
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each sp As Data.SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") Then
                    ' A string parameter whose Value is DBNull or Nothing fails this runtime type
                    ' test and is therefore compared with '='.
                    If TypeOf sp.Value Is String Then
                        aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                    Else
                        aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                    End If
                Else
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
            Next
            If aliWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(aliWhere.ToArray, " AND ")
            End If

            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                cmdToExecute.Parameters.AddRange(aspParams)
                ' Apart from the adapter's name, the fill is the same as in GetDataTable: every
                ' matching record goes into a fresh typed table.
                Using daTRANSACTION As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    GetDataTableLike = New clsDtTRANSACTION
                    daTRANSACTION.Fill(GetDataTableLike)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Fills a clsDtTRANSACTION object.
    ''' </summary>
    ''' <param name="scConnection">A connection to the database.</param>
    ''' <param name="aspParams">Optional parameters to specify fields and values of records to return.</param>
    ''' <returns>clsDtTRANSACTION</returns>
    ''' <remarks>Paramter names should be the same as the associated column names.
    ''' String parameters are matched with LIKE instead of =.</remarks>
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As Data.SqlClient.SqlConnection, _
            ByVal stTransaction As Data.SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter _
            ) As clsDtTRANSACTION
        Try
            Dim strSelectCmd As String
            Dim aliWhere As New List(Of String)
            strSelectCmd = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each sp As Data.SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") Then
                    ' String values become LIKE terms and all other values '=' terms, and the
                    ' terms are joined with AND before the ordering is added.
                    If TypeOf sp.Value Is String Then
                        aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                    Else
                        aliWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                    End If
                Else
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
            Next
            If aliWhere.Count > 0 Then
                strSelectCmd &= " WHERE " & Join(aliWhere.ToArray, " AND ")
            End If
            ' The order text goes through the same four-sequence test as in the other Sort
            ' methods, and here it runs after every parameter name has been accepted.
            If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*") OrElse strOrderBy.Contains("'")) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' With @fldTransactionLot = "L1%" and order "[fldTransactionID]", the command ends
            ' "WHERE [fldTransactionLot] LIKE @fldTransactionLot ORDER BY [fldTransactionID]",
            ' which returns lots starting with L1 in ID order.
            strSelectCmd &= " ORDER BY " & strOrderBy

            Using cmdToExecute As New Data.SqlClient.SqlCommand(strSelectCmd, scConnection, stTransaction)
                ' Only the values travel as parameters. The ORDER BY text is part of the command
                ' string itself.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daTRANSACTION As New Data.SqlClient.SqlDataAdapter(cmdToExecute)
                    GetDataTableLikeSort = New clsDtTRANSACTION
                    daTRANSACTION.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Failures are wrapped with the same "clsDbTRANSACTION.GetDataTable" prefix used by
            ' the other table-returning methods, and the original error is kept as InnerException.
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)

        End Try

    End Function

#End Region

End Class
