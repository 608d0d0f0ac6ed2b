' Reads rows of the xGraderPendingTransactions table into new typed containers: a
' clsDtxGraderPendingTransactions table from the GetDataTable methods, and a
' clsDsxGraderPendingTransactions set, filled under the table name xGraderPendingTransactions,
' from the GetDataSet and GetRecord methods. Every method selects the same nineteen columns and
' differs only in its filter and ordering: none, a single GraderTransactionID, or a list of
' SqlParameter objects whose names, minus the '@', are taken as column names and joined with AND.
' Each call opens and closes its own connection from mdlDeclaration.g_strConnectionString and
' keeps no state between calls. Failures other than a thread abort come back as an
' ApplicationException that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbxGraderPendingTransactions

#Region "GetDataTable"

#Region "GetDataTableLikeSort"

	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtxGraderPendingTransactions
		Try
			' Collects one condition per parameter, in the order the caller passed them; they are
			' joined with AND after the loop.
			Dim strListOfParameters As New System.Collections.Generic.List(Of String)
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

			Dim spSqlParameter As System.Data.SqlClient.SqlParameter
			For Each spSqlParameter In aspParams
				' The parameter name doubles as the column name, so it must start with '@'. This
				' exception is raised inside the Try, so it is caught below and wrapped again,
				' with this text inside the outer message. A Nothing element fails on
				' ParameterName and is wrapped the same way.
				If Not spSqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParameter.ParameterName)
				Else
					' Only a value whose runtime type is String gets LIKE, so wildcards such as %
					' and _ in it take effect; a value of Nothing, a number, Guid, Date or
					' DBNull.Value goes to the = branch. A DBNull value gives = NULL, which
					' matches no row under the default ANSI_NULLS setting.
					If TypeOf spSqlParameter.Value Is String Then
						' Trim removes '@' from both ends of the name, so "@LotNo" yields "[LotNo]
						' LIKE @LotNo"; the bracketed name must match a column of the table or the
						' server rejects the query.
						strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] LIKE " & spSqlParameter.ParameterName)
					Else
						strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] = " & spSqlParameter.ParameterName)
					End If
				End If
			Next

			' An empty parameter array leaves the list empty and the query unfiltered.
			If strListOfParameters.Count > 0 Then strSQL &= " WHERE " & Join(strListOfParameters.ToArray, " AND ")
			' strOrderBy is appended verbatim as SQL text, so it must be a valid ORDER BY list
			' such as "[BatchNo], [LotNo]"; an empty string leaves ORDER BY with nothing after it,
			' which the server rejects and which reaches the caller as the wrapped exception
			' below.
			strSQL &= " ORDER BY " & strOrderBy

			' A new connection is opened per call and released by the Using block even when Fill
			' throws; the explicit Close only runs when Fill succeeds.
			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					' AddRange attaches the caller's own SqlParameter objects to this command;
					' ADO.NET lets a parameter belong to only one collection at a time, so an
					' object still held by another command's collection cannot be added here.
					adoSqlCommand.Parameters.AddRange(aspParams)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						' The result is assigned to the function name before Fill, so the table
						' exists even when the query returns no rows; Fill adds one row per match.
						GetDataTableLikeSort = New clsDtxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataTableLikeSort)
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			' Any other failure, including the missing-'@' check above, is wrapped with the table
			' name in the message and the original kept as InnerException.
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataTable - Record ID"

	''' <summary>
	''' Looks up rows by GraderTransactionID and returns them in a new typed table; when no row
	''' matches, the table is returned empty rather than Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal guidGraderTransactionID As System.Guid) As clsDtxGraderPendingTransactions
		Try

			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					' AddWithValue infers a uniqueidentifier parameter from the Guid argument.
					adoSqlCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataTable = New clsDtxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataTable)
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

	End Function

#End Region

#Region "GetDataTable - Record ID - Sorted"

	''' <summary>
	''' Same lookup as GetDataTable(Guid) with strOrderBy appended verbatim after the WHERE clause;
	''' it must be a valid ORDER BY list, and an empty or malformed one makes the query fail and
	''' come back wrapped.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidGraderTransactionID As System.Guid) As clsDtxGraderPendingTransactions
		Try

			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID ORDER BY " & strOrderBy

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					adoSqlCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataTableSort = New clsDtxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataTableSort)
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataTable: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try

	End Function

#End Region

#End Region

#Region "GetDataSet"

#Region "GetDataSet"

	''' <summary>
	''' Returns every row of the table, unfiltered and in whatever order the server produces, inside
	''' a new typed data set.
	''' </summary>
	Friend Shared Function GetDataSet() As clsDsxGraderPendingTransactions
		Try
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataSet = New clsDsxGraderPendingTransactions
						' The table-name argument makes Fill put the rows into the data set's
						' table called xGraderPendingTransactions, creating it if the set has none
						' by that name, so callers read results from that table rather than a
						' default one.
						adoSqlDataAdapter.Fill(GetDataSet, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataSet - Sorted"

	''' <summary>
	''' Same as GetDataSet() but with strOrderBy inserted verbatim after ORDER BY, for example
	''' "[DateEntered] DESC, [BatchNo]".
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxGraderPendingTransactions
		Try
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] ORDER BY " & strOrderBy

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataSetSort = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataSetSort, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataSet - Where"

	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxGraderPendingTransactions
		Try
			Dim strListOfParameters As New System.Collections.Generic.List(Of String)
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

			Dim spSqlParameter As System.Data.SqlClient.SqlParameter
			For Each spSqlParameter In aspParams
				If Not spSqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParameter.ParameterName)
				Else
					' The column name is the parameter name with '@' trimmed from both ends.
					strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] = " & spSqlParameter.ParameterName)
				End If
			Next

			If strListOfParameters.Count > 0 Then strSQL &= " WHERE " & Join(strListOfParameters.ToArray, " AND ")

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					' The same SqlParameter objects that named the placeholders in the WHERE text
					' are attached here, so every placeholder built above has a value.
					adoSqlCommand.Parameters.AddRange(aspParams)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataSet = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataSet, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataSet - Where - Sorted"

	''' <summary>
	''' Exact-match filter of GetDataSet(ParamArray) followed by strOrderBy. A call passing a Guid
	''' binds to the Guid overload instead, and a call with only strOrderBy binds to the
	''' single-argument overload, not to this one with an empty array.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxGraderPendingTransactions
		Try
			Dim strListOfParameters As New System.Collections.Generic.List(Of String)
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

			Dim spSqlParameter As System.Data.SqlClient.SqlParameter
			For Each spSqlParameter In aspParams
				If Not spSqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParameter.ParameterName)
				Else
					strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] = " & spSqlParameter.ParameterName)
				End If
			Next
			' The WHERE clause is placed before ORDER BY, the order SQL requires.
			If strListOfParameters.Count > 0 Then strSQL &= " WHERE " & Join(strListOfParameters.ToArray, " AND ")
			strSQL &= " ORDER BY " & strOrderBy

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					adoSqlCommand.Parameters.AddRange(aspParams)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataSetSort = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataSetSort, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataSet - Where Like"

	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxGraderPendingTransactions
		Try
			Dim strListOfParameters As New System.Collections.Generic.List(Of String)
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

			Dim spSqlParameter As System.Data.SqlClient.SqlParameter
			For Each spSqlParameter In aspParams
				If Not spSqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParameter.ParameterName)
				Else
					' The test is on the runtime type of Value, so a string held in an Object
					' still takes LIKE, while a parameter whose Value is Nothing does not.
					If TypeOf spSqlParameter.Value Is String Then
						strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] LIKE " & spSqlParameter.ParameterName)
					Else
						strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] = " & spSqlParameter.ParameterName)
					End If
				End If
			Next

			If strListOfParameters.Count > 0 Then strSQL &= " WHERE " & Join(strListOfParameters.ToArray, " AND ")

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					adoSqlCommand.Parameters.AddRange(aspParams)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataSetLike = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataSetLike, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataSet - Where Like - Sorted"

	''' <summary>
	''' Combines the LIKE/= filter of GetDataSetLike with the verbatim strOrderBy suffix, and
	''' returns a data set where GetDataTableLikeSort returns a table.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxGraderPendingTransactions
		Try
			Dim strListOfParameters As New System.Collections.Generic.List(Of String)
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

			Dim spSqlParameter As System.Data.SqlClient.SqlParameter
			For Each spSqlParameter In aspParams
				If Not spSqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParameter.ParameterName)
				Else
					If TypeOf spSqlParameter.Value Is String Then
						strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] LIKE " & spSqlParameter.ParameterName)
					Else
						strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] = " & spSqlParameter.ParameterName)
					End If
				End If
			Next

			If strListOfParameters.Count > 0 Then strSQL &= " WHERE " & Join(strListOfParameters.ToArray, " AND ")
			' Appended after the WHERE clause, or straight after the table name when no parameters
			' were given.
			strSQL &= " ORDER BY " & strOrderBy

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					adoSqlCommand.Parameters.AddRange(aspParams)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataSetLikeSort = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataSetLikeSort, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataSet - Record ID"

	''' <summary>
	''' Returns the rows matching one GraderTransactionID in a data set; it runs the same query as
	''' GetRecord(Guid).
	''' </summary>
	Friend Shared Function GetDataSet(ByVal guidGraderTransactionID As System.Guid) As clsDsxGraderPendingTransactions
		Try
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					adoSqlCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataSet = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataSet, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDataSet - Record ID - Sorted"

	''' <summary>
	''' Record lookup with strOrderBy appended verbatim after the WHERE clause.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidGraderTransactionID As System.Guid) As clsDsxGraderPendingTransactions
		Try
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID ORDER BY " & strOrderBy

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					adoSqlCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetDataSetSort = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetDataSetSort, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#End Region

#Region "GetRecord"

#Region "GetRecord - Record ID"

	''' <summary>
	''' Fetches rows for one GraderTransactionID into the data set's xGraderPendingTransactions
	''' table; on success the result is never Nothing and holds no rows when the ID is not found, so
	''' callers must check the row count.
	''' </summary>
	Friend Shared Function GetRecord(ByVal guidGraderTransactionID As System.Guid) As clsDsxGraderPendingTransactions
		Try
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					adoSqlCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetRecord = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetRecord, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetRecord: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetRecord"

	''' <summary>
	''' Returns every row that matches all given parameters exactly, which may be more than one;
	''' with no parameters it returns the whole table. Strings are compared with =, so wildcard
	''' characters have no special meaning here.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxGraderPendingTransactions
		Try
			Dim strListOfParameters As New System.Collections.Generic.List(Of String)
			Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], [ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], [ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], [DateProcessed], [DateFailed], [DateEntered] FROM [xGraderPendingTransactions]"

			Dim spSqlParameter As System.Data.SqlClient.SqlParameter
			For Each spSqlParameter In aspParams
				If Not spSqlParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spSqlParameter.ParameterName)
				Else
					strListOfParameters.Add("[" & spSqlParameter.ParameterName.Trim("@"c) & "] = " & spSqlParameter.ParameterName)
				End If
			Next

			If strListOfParameters.Count > 0 Then strSQL &= " WHERE " & Join(strListOfParameters.ToArray, " AND ")

			Using adoSqlConnection As New System.Data.SqlClient.SqlConnection(mdlDeclaration.g_strConnectionString)
				adoSqlConnection.Open()
				Using adoSqlCommand As New System.Data.SqlClient.SqlCommand(strSQL, adoSqlConnection)
					' Placeholders and values both come from the same array, so each placeholder
					' built above finds its parameter here.
					adoSqlCommand.Parameters.AddRange(aspParams)
					Using adoSqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter(adoSqlCommand)
						GetRecord = New clsDsxGraderPendingTransactions
						adoSqlDataAdapter.Fill(GetRecord, "xGraderPendingTransactions")
					End Using
				End Using
				adoSqlConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			' Wrapped with the table name; the original exception stays available as
			' InnerException.
			Throw New ApplicationException("clsDbxGraderPendingTransactions.GetRecord: Error retrieving data from table ""xGraderPendingTransactions"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#End Region

End Class
