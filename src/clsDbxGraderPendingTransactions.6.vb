' Reads rows of the xGraderPendingTransactions table through ADO.NET and returns either a typed
' dataset (clsDsxGraderPendingTransactions) or a single typed row
' (clsDrxGraderPendingTransactions). Every method selects the same nineteen columns. They differ
' only in how the WHERE and ORDER BY clauses are built: no filter, a match on GraderTransactionID,
' or one condition per supplied SqlParameter joined with AND, where the Like variants compare
' string values with LIKE. Dataset methods fill a new dataset on the caller's connection, while
' row methods also run inside the caller's transaction, fill a temporary typed table and hand back
' its first row. Each method is Shared and keeps nothing between calls, and failures other than
' thread aborts reach the caller as an ApplicationException wrapping the original.
Partial Friend NotInheritable Class clsDbxGraderPendingTransactions

#Region " GetDataSet with Sort Method "
	''' <summary>
	''' Returns every row of the table, because no WHERE clause is added, in the order given by
	''' strOrderBy. The text is placed after ORDER BY exactly as passed, so it must be valid SQL
	''' ordering such as "[DateEntered] DESC". An empty string leaves ORDER BY with nothing after
	''' it, and the server's rejection arrives as the wrapped ApplicationException below.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsxGraderPendingTransactions

		Try
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions] " & _
				"ORDER BY " & strOrderBy

			' Fill runs the command. If scConnection is closed, Fill opens it and closes it again
			' afterwards, and an already open connection is left open. The Using blocks dispose
			' the command and the adapter but never the connection, which stays with the caller.
			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					' A fresh dataset is created on every call, so results never build up across
					' calls. The name passed to Fill decides which table of the dataset receives
					' the rows: an existing table of that name is used, otherwise Fill adds one.
					GetDataSetSort = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetDataSetSort, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			' Any other failure, including server errors such as an unknown column or bad ORDER BY
			' text, is wrapped with the table name in the message. The original is kept as
			' InnerException, so callers can catch ApplicationException and still inspect the
			' SqlException.
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function
#End Region

#Region " GetDataSet with parameters Method "
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxGraderPendingTransactions

		Try
			' Holds one condition text per parameter; they are joined with AND only after every
			' name has passed the @ check.
			Dim alstrAnd As New List(Of String)
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				' A name without a leading @ is thrown here, inside the Try, so the caller
				' receives it wrapped again by the general Catch below, with this message after
				' the table-name prefix.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' Trim removes @ from both ends of the name, so "@LotNo" becomes the column
					' [LotNo] while the placeholder keeps the full "@LotNo". The name is spliced
					' into the SQL text, so it has to be a real column of this table or the server
					' rejects the query.
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			' Join is the Visual Basic string function. When no parameters were given the list is
			' empty and the query stays unfiltered.
			If alstrAnd.Count > 0 Then strSql &= " WHERE " & Join(alstrAnd.ToArray, " AND ")

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				' The caller's own SqlParameter objects are attached to this command. A
				' SqlParameter already held by another command's collection is rejected by
				' AddRange, so callers should build new parameter objects for each call rather
				' than reuse ones passed earlier.
				scmTemp.Parameters.AddRange(aspParams)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetDataSet = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetDataSet, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

#End Region

#Region " GetDataSet with Parameters and Sort method "
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxGraderPendingTransactions

		Try

			Dim alstrAnd As New List(Of String)
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			If alstrAnd.Count > 0 Then strSql &= " WHERE " & Join(alstrAnd.ToArray, " AND ")
			' Appended whether or not a WHERE clause was added, so strOrderBy must not be empty
			' here either.
			strSql &= " ORDER BY " & strOrderBy

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				scmTemp.Parameters.AddRange(aspParams)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetDataSetSort = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetDataSetSort, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function
#End Region


#Region " GetDataSet with Like parameters Method "
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxGraderPendingTransactions

		Try
			Dim alstrAnd As New List(Of String)
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					' The choice depends on the runtime type of Value, not on the parameter's
					' SqlDbType. A value of DBNull or Nothing is not a String, so it falls to the
					' equality form below.
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			If alstrAnd.Count > 0 Then strSql &= " WHERE " & Join(alstrAnd.ToArray, " AND ")

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				scmTemp.Parameters.AddRange(aspParams)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetDataSetLike = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetDataSetLike, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

#End Region

#Region " GetDataSetLikeSort  Method "
	''' <summary>
	''' Applies the LIKE/equality filter of GetDataSetLike and then appends the caller's ORDER BY
	''' text, for example "[PackedOnDate] DESC", after any WHERE clause.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxGraderPendingTransactions

		Try
			Dim alstrAnd As New List(Of String)
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			If alstrAnd.Count > 0 Then strSql &= " WHERE " & Join(alstrAnd.ToArray, " AND ")
			strSql &= " ORDER BY " & strOrderBy

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				scmTemp.Parameters.AddRange(aspParams)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetDataSetLikeSort = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetDataSetLikeSort, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

#End Region

#Region " GetDataSet with Primary Key Method "
	''' <summary>
	''' Looks up transactions by GraderTransactionID. The key is passed as a parameter, never
	''' spliced into the SQL. The result is still a whole dataset, whose table holds the matching
	''' rows and is empty when none match.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGraderTransactionID As System.Guid) As clsDsxGraderPendingTransactions

		Try
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions] " & _
				"WHERE [GraderTransactionID] = @GraderTransactionID"

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				' AddWithValue takes the SQL type from the Guid, which gives a uniqueidentifier
				' parameter. The name must match the @GraderTransactionID placeholder in the query
				' text.
				scmTemp.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetDataSet = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetDataSet, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function
#End Region

#Region " GetDataSet with Primary Key and Sort Method "
	''' <summary>
	''' Performs the same key lookup with the caller's ORDER BY text appended after the WHERE
	''' clause. The ordering only changes the result when several rows share the given
	''' GraderTransactionID.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidGraderTransactionID As System.Guid) As clsDsxGraderPendingTransactions

		Try
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions] " & _
				"WHERE [GraderTransactionID] = @GraderTransactionID " & _
				"ORDER BY " & strOrderBy

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				scmTemp.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetDataSetSort = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetDataSetSort, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function
#End Region

#Region " GetRecord with Primary Key Method "
	''' <summary>
	''' Runs the same query and returns the same result type as the key-based GetDataSet; only the
	''' method name in the wrapped error message differs, so a failure here names GetRecord.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGraderTransactionID As System.Guid) As clsDsxGraderPendingTransactions

		Try
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions] " & _
				"WHERE [GraderTransactionID] = @GraderTransactionID"

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				scmTemp.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetRecord = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetRecord, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetRecord: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' Builds the same equality filter as GetDataSet with parameters and also returns the whole
	''' dataset, not a single row. Callers that expect one record take the first row themselves.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxGraderPendingTransactions

		Try
			Dim alstrAnd As New List(Of String)
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			If alstrAnd.Count > 0 Then strSql &= " WHERE " & Join(alstrAnd.ToArray, " AND ")

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				scmTemp.Parameters.AddRange(aspParams)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetRecord = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetRecord, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetRecord: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

#End Region

#Region " GetRecordLike Method "
	''' <summary>
	''' Filters exactly like GetDataSetLike, matching string-valued parameters as patterns, and
	''' returns the full dataset; errors are reported under the GetRecord name.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxGraderPendingTransactions

		Try
			Dim alstrAnd As New List(Of String)
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			If alstrAnd.Count > 0 Then strSql &= " WHERE " & Join(alstrAnd.ToArray, " AND ")

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection)
				scmTemp.Parameters.AddRange(aspParams)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					GetRecordLike = New clsDsxGraderPendingTransactions
					sdaTemp.Fill(GetRecordLike, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetRecord: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

#End Region

#Region " GetDataRow Method "
	''' <summary>
	''' Runs inside stTransaction and returns the first row of the unfiltered table, or Nothing when
	''' the table is empty. There is no ORDER BY, so the server decides which row comes first, and
	''' the result is only predictable when the table holds at most one row.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDrxGraderPendingTransactions
		' Preset so the function returns Nothing when the query finds no rows, since the
		' assignment below happens only for a non-empty result.
		GetDataRow = Nothing

		Try
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			' The transaction is given to the command because SqlClient will not run a command on
			' a connection that has a pending local transaction unless the command is enlisted in
			' it. A Nothing transaction is accepted when none is open.
			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					' A typed DataTable is filled directly instead of a dataset. The cast below
					' relies on this table producing rows of type clsDrxGraderPendingTransactions.
					Using dtTemp As New clsDtxGraderPendingTransactions
						sdaTemp.Fill(dtTemp)
						' Only the first row is returned and any further matches are dropped. The
						' returned row still belongs to the table it was filled into, even though
						' the Using block disposes that table.
						If dtTemp.Rows.Count > 0 Then GetDataRow = CType(dtTemp.Rows(0), clsDrxGraderPendingTransactions)
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxGraderPendingTransactions
		GetDataRow = Nothing

		Try
			Dim alstrAnd As New List(Of String)
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			If alstrAnd.Count > 0 Then strSql &= " WHERE " & Join(alstrAnd.ToArray, " AND ")

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scmTemp.Parameters.AddRange(aspParams)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					Using dtTemp As New clsDtxGraderPendingTransactions
						sdaTemp.Fill(dtTemp)
						If dtTemp.Rows.Count > 0 Then GetDataRow = CType(dtTemp.Rows(0), clsDrxGraderPendingTransactions)
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

#Region " GetDataRowLike Method "
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxGraderPendingTransactions
		GetDataRowLike = Nothing

		Try
			Dim alstrAnd As New List(Of String)
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions]"
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					alstrAnd.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next
			If alstrAnd.Count > 0 Then strSql &= " WHERE " & Join(alstrAnd.ToArray, " AND ")

			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				scmTemp.Parameters.AddRange(aspParams)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					Using dtTemp As New clsDtxGraderPendingTransactions
						sdaTemp.Fill(dtTemp)
						If dtTemp.Rows.Count > 0 Then GetDataRowLike = CType(dtTemp.Rows(0), clsDrxGraderPendingTransactions)
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

#End Region

#Region " GetDataRow with Primary Key Method "
	''' <summary>
	''' Fetches a row by GraderTransactionID inside the caller's transaction and returns Nothing
	''' when no row has that key. Reading through the transaction lets it see rows inserted or
	''' changed earlier in the same transaction.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidGraderTransactionID As System.Guid) As clsDrxGraderPendingTransactions
		GetDataRow = Nothing

		Try
			Dim strSql As String = _
				"SELECT " & _
					"[GraderTransactionID], " & _
					"[BatchNo], " & _
					"[LabelTransactionNo], " & _
					"[ProductCode], " & _
					"[GradeCode], " & _
					"[GrowerID], " & _
					"[FieldID], " & _
					"[LotNo], " & _
					"[OperatorCode], " & _
					"[PackedOnDate], " & _
					"[ExpiryOffset], " & _
					"[BestBeforeDate], " & _
					"[TransactionPC], " & _
					"[TransactionNote], " & _
					"[IsProcessed], " & _
					"[NoOfRetries], " & _
					"[DateProcessed], " & _
					"[DateFailed], " & _
					"[DateEntered] " & _
				"FROM [xGraderPendingTransactions] " & _
				"WHERE [GraderTransactionID] = @GraderTransactionID"
			Using scmTemp As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
				' The parameter is added after the command is built with its transaction, so both
				' are in place before Fill runs the query.
				scmTemp.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
				Using sdaTemp As New SqlClient.SqlDataAdapter(scmTemp)
					Using dtTemp As New clsDtxGraderPendingTransactions
						sdaTemp.Fill(dtTemp)
						' When more than one row shares the key, only the first one returned by
						' the server is kept.
						If dtTemp.Rows.Count > 0 Then GetDataRow = CType(dtTemp.Rows(0), clsDrxGraderPendingTransactions)
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxGraderPendingTransactions.GetDataRow: Error retrieving data from table ""xGraderPendingTransactions"": " & _
				ex.Message, ex)

		End Try

	End Function

#End Region
#End Region

End Class
