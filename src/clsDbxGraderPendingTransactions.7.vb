Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxGraderPendingTransactions

	''' <summary>
	''' Retrieve a DataTable of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing not in a transaction.</param>
	''' <returns>New DataTable with the selected rows.</returns>
	Friend Shared Function GetDataTable(scConnection As SqlConnection, _
	stTransaction As SqlTransaction) _
	As clsDtxGraderPendingTransactions
		
		Dim dtxResults As clsDtxGraderPendingTransactions
		Dim strSQL As String
		
		Try
			' Fill matches result columns to the typed table by name. A selected column that the
			' table does not define is added to it as a plain column, so this list and
			' clsDtxGraderPendingTransactions should change together.
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					' A new table is built on each call, so the caller owns the result and no rows
					' are shared between calls.
					dtxResults = New clsDtxGraderPendingTransactions()
					' Fill opens the connection itself if it is closed and closes it again
					' afterwards. A non-Nothing stTransaction must belong to this same connection,
					' or the command is refused.
					adpSelect.Fill(dtxResults)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' ThreadAbortException is rethrown unchanged so that the general handler below does
			' not wrap it in ApplicationException. Callers still see the abort as such.
			Throw
		Catch ex As Exception
			' Any other failure, such as a rejected query or a lost connection, is wrapped with
			' the table name. The original exception is kept as InnerException, so SqlException
			' details stay reachable.
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		' Every path that skips the assignment throws, so the returned table is never Nothing. A
		' query that matches no rows gives an empty table, not an error.
		Return dtxResults

	End Function

	''' <summary>
	''' Retrieve a DataTable of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="strOrderBy">Valid SQL ORDER BY clause.  DO NOT inlude the words "ORDER BY".</param>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing if not in a transaction.</param>
	''' <returns>New DataTable with the selected rows.</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, _
	scConnection As SqlConnection, _
	stTransaction As SqlTransaction) _
	As clsDtxGraderPendingTransactions
		
		Dim dtxResults As clsDtxGraderPendingTransactions
		Dim strSQL As String
		
		Try
			' strOrderBy is appended verbatim after ORDER BY and must be a non-empty list of sort
			' terms, such as "[DateEntered] DESC".
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] ORDER BY " & strOrderBy
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dtxResults = New clsDtxGraderPendingTransactions()
					adpSelect.Fill(dtxResults)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dtxResults

	End Function

	''' <summary>
	''' Retrieve a DataTable of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing not in a transaction.</param>
	''' <param name="aspParams">Array of SqlParameter objects, one for each search criteria used to select records.
	''' SqlParameter.ParameterName must be the column name with a a leading "@" and SqlParameter.Value must
	''' contain the value to search for.</param>
	''' <returns>New DataTable with the selected rows.</returns>
	Friend Shared Function GetDataTable(scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlParameter) _
	As clsDtxGraderPendingTransactions
		
		Dim dtxResults As clsDtxGraderPendingTransactions
		Dim astrWhere As New List(Of String)
		Dim strSQL As String
		
		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			' Passing Nothing instead of an array fails here and comes back as an
			' ApplicationException. Passing no arguments gives an empty array and no filter.
			For Each spParam As SqlParameter In aspParams
				' The name is reused verbatim as the SQL placeholder, so it must carry the '@'.
				' The exception thrown here is caught by the general handler below and wrapped a
				' second time.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' The column name is the parameter name with every leading and trailing '@'
				' trimmed, and the parameter name itself is reused as the placeholder. For example
				' "@GrowerID" gives "[GrowerID] = @GrowerID", so the name must match a column of
				' xGraderPendingTransactions or the server rejects the query.
				astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
			Next spParam
			' With no parameters no WHERE is added, so the call returns every row of the table.
			' Several parameters are combined with AND, so a row must match all of them.
			If (astrWhere.Count > 0) Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' AddRange attaches the caller's own SqlParameter objects to this command. ADO.NET
				' will not add a parameter that still belongs to another command's collection, so
				' callers should pass fresh parameter objects for each call.
				cmdSelect.Parameters.AddRange(aspParams)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dtxResults = New clsDtxGraderPendingTransactions()
					adpSelect.Fill(dtxResults)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dtxResults

	End Function

	''' <summary>
	''' Retrieve a DataTable of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="strOrderBy">Valid SQL ORDER BY clause.  DO NOT inlude the words "ORDER BY".</param>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing if not in a transaction.</param>
	''' <param name="aspParams">Array of SqlParameter objects, one for each search criteria used to select records.
	''' SqlParameter.ParameterName must be the column name with a a leading "@" and SqlParameter.Value must
	''' contain the value to search for.</param>
	''' <returns>New DataTable with the selected rows.</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, _
	scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlParameter) _
	As clsDtxGraderPendingTransactions
		
		Dim dtxResults As clsDtxGraderPendingTransactions
		Dim astrWhere As New List(Of String)
		Dim strSQL As String
		
		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' As in GetDataTable, the column name is the parameter name with the '@' trimmed
				' from both ends.
				astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
			Next spParam
			If (astrWhere.Count > 0) Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' ORDER BY must follow the WHERE clause, so it is appended last. strOrderBy is
			' inserted as written. An empty string leaves a bare "ORDER BY", which the server
			' rejects, and the failure surfaces as an ApplicationException.
			strSQL &= " ORDER BY " & strOrderBy
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' The caller's parameters are bound here, and their names must match the
				' placeholders built above.
				cmdSelect.Parameters.AddRange(aspParams)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dtxResults = New clsDtxGraderPendingTransactions()
					adpSelect.Fill(dtxResults)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dtxResults

	End Function

	''' <summary>
	''' Retrieve a DataTable of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing not in a transaction.</param>
	''' <param name="aspParams">Array of SqlParameter objects, one for each search criteria used to select records.
	''' SqlParameter.ParameterName must be the column name with a a leading "@" and SqlParameter.Value must
	''' contain the value to search for.</param>
	''' <returns>New DataTable with the selected rows.</returns>
	''' <remarks>SqlParameters with a value of type String will use a SQL 'LIKE' test instead of '='.</remarks>
	Friend Shared Function GetDataTableLike(scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlParameter) _
	As clsDtxGraderPendingTransactions
		
		Dim dtxResults As clsDtxGraderPendingTransactions
		Dim astrWhere As New List(Of String)
		Dim strSQL As String
		
		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Only String values switch to LIKE, so the caller supplies any wildcards. For
				' example "AP%" for ProductCode matches every code starting with AP, while "AP"
				' without wildcards behaves as an exact match. Guid, date and numeric values, and
				' Nothing, fall through to "=".
				If TypeOf spParam.Value Is String Then
					astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If (astrWhere.Count > 0) Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' These SqlParameter objects now belong to this command's collection.
				cmdSelect.Parameters.AddRange(aspParams)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dtxResults = New clsDtxGraderPendingTransactions()
					adpSelect.Fill(dtxResults)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dtxResults

	End Function

	''' <summary>
	''' Retrieve a DataTable of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="strOrderBy">Valid SQL ORDER BY clause.  DO NOT inlude the words "ORDER BY".</param>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing if not in a transaction.</param>
	''' <param name="aspParams">Array of SqlParameter objects, one for each search criteria used to select records.
	''' SqlParameter.ParameterName must be the column name with a a leading "@" and SqlParameter.Value must
	''' contain the value to search for.</param>
	''' <returns>New DataTable with the selected rows.</returns>
	''' <remarks>SqlParameters with a value of type String will use a SQL 'LIKE' test instead of '='.</remarks>
	Friend Shared Function GetDataTableLikeSort(strOrderBy As String, _
	scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlParameter) _
	As clsDtxGraderPendingTransactions
		
		Dim dtxResults As clsDtxGraderPendingTransactions
		Dim astrWhere As New List(Of String)
		Dim strSQL As String
		
		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' The LIKE test is chosen by the runtime type of Value, not by SqlDbType, so a
				' String value always gets LIKE.
				If TypeOf spParam.Value Is String Then
					astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If (astrWhere.Count > 0) Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' The ORDER BY goes after the combined WHERE clause.
			strSQL &= " ORDER BY " & strOrderBy
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dtxResults = New clsDtxGraderPendingTransactions()
					adpSelect.Fill(dtxResults)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dtxResults

	End Function

	''' <summary>
	''' Retrieve a single xGraderPendingTransactions record.
	''' </summary>
	''' <param name="guidGraderTransactionID">Primary key value of the record to retrieve.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing not in a transaction.</param>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <returns>New DataTable with the matching record of the xGraderPendingTransactions table.</returns>
	Friend Shared Function GetDataTable(scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	guidGraderTransactionID As System.Guid) _
	As clsDtxGraderPendingTransactions
	
		Dim dtxResults As clsDtxGraderPendingTransactions
		Dim strSQL As String
		
		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' AddWithValue infers uniqueidentifier from the Guid, so the key is compared
				' without conversion. An ID with no matching row returns an empty table.
				cmdSelect.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dtxResults = New clsDtxGraderPendingTransactions()
					adpSelect.Fill(dtxResults)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dtxResults

	End Function

	''' <summary>
	''' Retrieve a single xGraderPendingTransactions record.
	''' </summary>
	''' <param name="strOrderBy">Valid SQL ORDER BY clause.  DO NOT inlude the words "ORDER BY".</param>
	''' <param name="guidGraderTransactionID">Primary key value of the record to retrieve.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing if not in a transaction.</param>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <returns>New DataTable with the matching record of the xGraderPendingTransactions table.</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, _
	scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	guidGraderTransactionID As System.Guid) _
	As clsDtxGraderPendingTransactions
	
	
		Dim dtxResults As clsDtxGraderPendingTransactions
		Dim strSQL As String
		
		Try
			' Here the ID filter is fixed in the text and only the ordering comes from the caller.
			' strOrderBy is appended after the WHERE clause, as SQL requires.
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID ORDER BY " & strOrderBy
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Same key binding as the unsorted lookup. A missing ID gives an empty table.
				cmdSelect.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dtxResults = New clsDtxGraderPendingTransactions()
					adpSelect.Fill(dtxResults)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dtxResults

	End Function

	''' <summary>
	''' Retrieve a DataSet of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing not in a transaction.</param>
	''' <returns>New DataSet with the selected rows.</returns>
	Friend Shared Function GetDataSet(scConnection As SqlConnection, _
	stTransaction As SqlTransaction) _
	As clsDsxGraderPendingTransactions

		Dim dsxResults As clsDsxGraderPendingTransactions
		Dim strSQL As String
		
		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dsxResults = New clsDsxGraderPendingTransactions()
					' Rows go into the DataSet table named "xGraderPendingTransactions". If the
					' typed DataSet has no table by that name, Fill creates one, so the name must
					' match the typed table for typed access to see the rows.
					adpSelect.Fill(dsxResults, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dsxResults

	End Function

	''' <summary>
	''' Retrieve a DataSet of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="strOrderBy">Valid SQL ORDER BY clause.  DO NOT inlude the words "ORDER BY".</param>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing if not in a transaction.</param>
	''' <returns>New DataSet with the selected rows.</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String, _
	scConnection As SqlConnection, _
	stTransaction As SqlTransaction) _
	As clsDsxGraderPendingTransactions

		Dim dsxResults As clsDsxGraderPendingTransactions
		Dim strSQL As String

		Try
			' strOrderBy is appended verbatim. An empty string leaves a bare ORDER BY that the
			' server rejects.
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] ORDER BY " & strOrderBy
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dsxResults = New clsDsxGraderPendingTransactions()
					' Same target table name as GetDataSet. A mismatch would put the rows in a new
					' untyped table instead.
					adpSelect.Fill(dsxResults, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dsxResults

	End Function

	''' <summary>
	''' Retrieve a DataSet of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing not in a transaction.</param>
	''' <param name="aspParams">Array of SqlParameter objects, one for each search criteria used to select records.
	''' SqlParameter.ParameterName must be the column name with a a leading "@" and SqlParameter.Value must
	''' contain the value to search for.</param>
	''' <returns>New DataSet with the selected rows.</returns>
	Friend Shared Function GetDataSet(scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlParameter) _
	As clsDsxGraderPendingTransactions

		Dim dsxResults As clsDsxGraderPendingTransactions
		Dim astrWhere As New List(Of String)
		Dim strSQL As String
		
		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' As in GetDataTable, "@LotNo" becomes "[LotNo] = @LotNo". The name has to be a
				' real column.
				astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
			Next spParam
			If (astrWhere.Count > 0) Then
				' No parameters means no WHERE and every row is returned. Several parameters are
				' joined with AND.
				strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' The caller's parameter objects join this command's collection and should not be
				' reused on another command.
				cmdSelect.Parameters.AddRange(aspParams)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dsxResults = New clsDsxGraderPendingTransactions()
					adpSelect.Fill(dsxResults, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dsxResults

	End Function

	''' <summary>
	''' Retrieve a DataSet of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="strOrderBy">Valid SQL ORDER BY clause.  DO NOT inlude the words "ORDER BY".</param>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing if not in a transaction.</param>
	''' <param name="aspParams">Array of SqlParameter objects, one for each search criteria used to select records.
	''' SqlParameter.ParameterName must be the column name with a a leading "@" and SqlParameter.Value must
	''' contain the value to search for.</param>
	''' <returns>New DataSet with the selected rows.</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String, _
	scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlParameter) _
	As clsDsxGraderPendingTransactions

		Dim dsxResults As clsDsxGraderPendingTransactions
		Dim astrWhere As New List(Of String)
		Dim strSQL As String

		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Each parameter contributes one equality test on the column named after it,
				' without the '@'.
				astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
			Next spParam
			If (astrWhere.Count > 0) Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' Appended after WHERE because SQL requires that order.
			strSQL &= " ORDER BY " & strOrderBy
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dsxResults = New clsDsxGraderPendingTransactions()
					adpSelect.Fill(dsxResults, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dsxResults

	End Function

	''' <summary>
	''' Retrieve a DataSet of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing not in a transaction.</param>
	''' <param name="aspParams">Array of SqlParameter objects, one for each search criteria used to select records.
	''' SqlParameter.ParameterName must be the column name with a a leading "@" and SqlParameter.Value must
	''' contain the value to search for.</param>
	''' <returns>New DataSet with the selected rows.</returns>
	''' <remarks>SqlParameters with a value of type String will use a SQL 'LIKE' test instead of '='.</remarks>
	Friend Shared Function GetDataSetLike(scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlParameter) _
	As clsDsxGraderPendingTransactions

		Dim dsxResults As clsDsxGraderPendingTransactions
		Dim astrWhere As New List(Of String)
		Dim strSQL As String
		
		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' String values use LIKE, so wildcards come from the caller. All other values,
				' including Nothing, use "=".
				If TypeOf spParam.Value Is String Then
					astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			' An empty parameter list returns the whole table. Otherwise all conditions must hold.
			If (astrWhere.Count > 0) Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dsxResults = New clsDsxGraderPendingTransactions()
					adpSelect.Fill(dsxResults, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dsxResults

	End Function

	''' <summary>
	''' Retrieve a DataSet of xGraderPendingTransactions table rows.
	''' </summary>
	''' <param name="strOrderBy">Valid SQL ORDER BY clause.  DO NOT inlude the words "ORDER BY".</param>
	''' <param name="scConnection">Open, valid SqlConnection to the database.</param>
	''' <param name="stTransaction">Valid SqlTransaction object or Nothing if not in a transaction.</param>
	''' <param name="aspParams">Array of SqlParameter objects, one for each search criteria used to select records.
	''' SqlParameter.ParameterName must be the column name with a a leading "@" and SqlParameter.Value must
	''' contain the value to search for.</param>
	''' <returns>New DataSet with the selected rows.</returns>
	''' <remarks>SqlParameters with a value of type String will use a SQL 'LIKE' test instead of '='.</remarks>
	Friend Shared Function GetDataSetLikeSort(strOrderBy As String, _
	scConnection As SqlConnection, _
	stTransaction As SqlTransaction, _
	ByVal ParamArray aspParams() As SqlParameter) _
	As clsDsxGraderPendingTransactions

		Dim dsxResults As clsDsxGraderPendingTransactions
		Dim astrWhere As New List(Of String)
		Dim strSQL As String

		Try
			strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' For example a String "%A" for GradeCode gives "[GradeCode] LIKE @GradeCode" and
				' matches codes ending in A.
				If TypeOf spParam.Value Is String Then
					astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If (astrWhere.Count > 0) Then
				strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' Sorting is applied after filtering. strOrderBy must not be empty.
			strSQL &= " ORDER BY " & strOrderBy
			' Get the data.

			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				Using adpSelect As New SqlDataAdapter(cmdSelect)
					dsxResults = New clsDsxGraderPendingTransactions()
					' Rows land in the DataSet table named "xGraderPendingTransactions".
					adpSelect.Fill(dsxResults, "xGraderPendingTransactions")
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

		Return dsxResults

	End Function

End Class
