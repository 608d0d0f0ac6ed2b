Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbTRANSACTION

#Region "Data retrieval"

	''' <summary>
	''' Create a <see cref="clsDtTRANSACTION">clsDtTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="lngfldTransactionID">Field [fldTransactionID] to use for retrieving data.</param>
	''' <returns>clsDtTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.</remarks>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldTransactionID As Int64) As clsDtTRANSACTION

		' This is assigned only inside the Try. Every failure path throws, so the Return is
		' reached only after Fill has run.
		Dim dtTRANSACTION As clsDtTRANSACTION

		Try
			' Set up the SQL command
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID"
			' The command is enlisted in stTransaction. When scConnection has a pending
			' transaction, ADO.NET rejects any command that is not enlisted in it. Fill opens
			' a closed connection and closes it again afterwards, and leaves an open
			' connection open.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)

				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					' A new table is created on each call, so no matching rows gives an empty
					' table and never Nothing.
					dtTRANSACTION = New clsDtTRANSACTION()
					daTRANSACTION.Fill(dtTRANSACTION)
				End Using
			End Using
		Catch exThread As ThreadAbortException
			' ThreadAbortException is rethrown unchanged so that an aborted thread is not
			' reported as a data error. This clause must stay above the general Exception
			' clause, because Visual Basic tries Catch clauses in order.
			Throw
		Catch ex As Exception
			' Any other failure, such as a bad connection or an unknown column, reaches the
			' caller as an ApplicationException that keeps the original exception as
			' InnerException.
			Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dtTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDtTRANSACTION">clsDtTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="lngfldTransactionID">Field [fldTransactionID] to use for retrieving data.</param>
	''' <param name="strOrderBy">An ORDER BY clause.</param>
	''' <returns>clsDtTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.
	''' <note>This function should only be used with trusted strings. <paramref name="strOrderBy">strOrderBy</paramref> 
	''' is directly appended to the SQL string and could lend itself to SQL injection if used with untrusted input.</note>
	''' </remarks>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldTransactionID As Int64) As clsDtTRANSACTION

		Dim dtTRANSACTION As clsDtTRANSACTION

		Try
			' Set up the SQL command
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID ORDER BY " & strOrderBy
			' strOrderBy is appended as raw SQL text after the WHERE clause, so it must hold
			' only the sort list, without the words ORDER BY. An empty string leaves a bare
			' ORDER BY, which SQL Server rejects; the caller then gets an
			' ApplicationException.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)

				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dtTRANSACTION = New clsDtTRANSACTION()
					' An empty result leaves the table with no rows; it is still returned,
					' never Nothing.
					daTRANSACTION.Fill(dtTRANSACTION)
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dtTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.</remarks>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
			' This command has no WHERE clause, so the whole table is loaded into memory.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					' The table name passed to Fill must match the table name in
					' clsDsTRANSACTION. With any other name, Fill would put the rows in a
					' separate table and leave the typed table empty.
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="strOrderBy">An ORDER BY clause.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.
	''' <note>This function should only be used with trusted strings. <paramref name="strOrderBy">strOrderBy</paramref> 
	''' is directly appended to the SQL string and could lend itself to SQL injection if used with untrusted input.</note>
	''' </remarks>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] ORDER BY " & strOrderBy
			' Here strOrderBy comes straight after FROM, because this query has no WHERE
			' clause.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					' The table name must match the typed table, as in the unsorted overload.
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="aspParams">An array of SQL parameters (<see cref="SqlParameter">SqlParameter</see>) to use.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.</remarks>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
			For Each sp As SqlParameter In aspParams
				' Without the leading '@' the text would read [fldProductCode] =
				' fldProductCode, which compares the column with itself instead of with the
				' parameter.
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				' The parameter name, with '@' trimmed from both ends, is used as the column
				' name, so every name must match a column of [TRANSACTION]. For example,
				' @fldProductCode and @fldGradeCode give WHERE [fldProductCode] =
				' @fldProductCode AND [fldGradeCode] = @fldGradeCode.
				astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
			Next
			' With an empty parameter list no WHERE clause is added, and every row of the
			' table is returned.
			If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			' The parameters are added to this command's collection below. A SqlParameter can
			' belong to only one collection, so passing the same objects to a second call
			' raises an error, and that error reaches the caller as an ApplicationException.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddRange(aspParams)

				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="strOrderBy">An ORDER BY clause.</param>
	''' <param name="aspParams">An array of SQL parameters (<see cref="SqlParameter">SqlParameter</see>) to use.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.
	''' <note>This function should only be used with trusted strings. <paramref name="strOrderBy">strOrderBy</paramref> 
	''' is directly appended to the SQL string and could lend itself to SQL injection if used with untrusted input.</note>
	''' </remarks>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				' The column name comes from the parameter name, so each name must match a
				' column of [TRANSACTION].
				astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
			Next
			' Conditions are joined with AND, so a row must satisfy every parameter to be
			' returned.
			If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			' The sort text must come after the WHERE clause, because SQL requires ORDER BY at
			' the end of the statement.
			strSQL &= " ORDER BY " & strOrderBy
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddRange(aspParams)

				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="aspParams">An array of SQL parameters (<see cref="SqlParameter">SqlParameter</see>) to use.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.</remarks>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				' Only String values are matched with LIKE; numbers, dates, booleans and
				' DBNull.Value are compared with =. Wildcards must be inside the value itself,
				' so a value of "AB%" matches every entry that starts with AB.
				If TypeOf sp.Value Is String Then
					astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
				Else
					astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
				End If
			Next
			' Conditions are joined with AND, so each pattern or value narrows the result
			' further.
			If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddRange(aspParams)

				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="strOrderBy">An ORDER BY clause.</param>
	''' <param name="aspParams">An array of SQL parameters (<see cref="SqlParameter">SqlParameter</see>) to use.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.
	''' <note>This function should only be used with trusted strings. <paramref name="strOrderBy">strOrderBy</paramref> 
	''' is directly appended to the SQL string and could lend itself to SQL injection if used with untrusted input.</note>
	''' </remarks>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				If TypeOf sp.Value Is String Then
					' Wildcards must be included in the string value itself; a string with
					' none matches only that exact text.
					astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
				Else
					astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
				End If
			Next
			If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			' ORDER BY is appended last, after any WHERE clause; strOrderBy carries only the
			' sort list.
			strSQL &= " ORDER BY " & strOrderBy
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddRange(aspParams)

				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with the data from table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="lngfldTransactionID">Field [fldTransactionID] to use for retrieving data.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.</remarks>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldTransactionID As Int64) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID"
			' The Int64 key is sent as a bigint parameter, and only rows equal to it are
			' loaded.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)

				' Retrieve the records
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					' The table name must match the table in clsDsTRANSACTION, or Fill places
					' the rows in a separate table.
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with data for a single record of table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="lngfldTransactionID">Field [fldTransactionID] to use for retrieving the record.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.</remarks>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldTransactionID As Int64) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID"
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)

				' Retrieve the record
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					' Fill loads every row that matches the key; nothing here limits the
					' result to one row.
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetRecord: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with data for a single record of table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="aspParams">An array of SQL parameters (<see cref="SqlParameter">SqlParameter</see>) to use.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.</remarks>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
			Next
			If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddRange(aspParams)

				' Retrieve the record
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					dsTRANSACTION = New clsDsTRANSACTION()
					' Every matching row is loaded, not just one. An empty parameter list adds
					' no WHERE clause and returns the whole table.
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetRecord: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

	''' <summary>
	''' Create a <see cref="clsDsTRANSACTION">clsDsTRANSACTION</see> with data for a single record of table [TRANSACTION].
	''' </summary>
	''' <param name="scConnection">An open <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="stTransaction">An active <see cref="SqlTransaction">SqlTransaction</see> to use.</param>
	''' <param name="aspParams">An array of SQL parameters (<see cref="SqlParameter">SqlParameter</see>) to use.</param>
	''' <returns>clsDsTRANSACTION.</returns>
	''' <remarks>Throws an ApplicationException containing the error message in case of an error.</remarks>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsTRANSACTION

		Dim dsTRANSACTION As clsDsTRANSACTION

		Try
			' Set up the SQL command
			Dim astrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				' Only String values get LIKE here, as in GetDataSetLike; all other values are
				' compared with =.
				If TypeOf sp.Value Is String Then
					astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
				Else
					astrWhere.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
				End If
			Next
			If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				' Set up the parameters
				cmdSelect.Parameters.AddRange(aspParams)

				' Retrieve the record
				Using daTRANSACTION As New SqlDataAdapter(cmdSelect)
					' As in GetRecord, every matching row is loaded, and an empty parameter
					' list returns the whole table.
					dsTRANSACTION = New clsDsTRANSACTION()
					daTRANSACTION.Fill(dsTRANSACTION, "TRANSACTION")
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.GetRecord: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try

		Return dsTRANSACTION
	End Function

#End Region

#Region "Delete function"

	''' <summary>
	''' Delete data in the TRANSACTION table.
	''' </summary>
	''' <param name="lngfldTransactionID">The row that matches this value in the fldTransactionID field will be deleted.</param>
	Friend Shared Sub Delete(ByVal lngfldTransactionID As Int64)
		Try
			' Create the connection and command
			Const strSQL As String = "DELETE FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID"
			' This overload opens its own connection from g_strConnectionString and uses no
			' transaction. The delete is therefore committed as soon as it runs, and a
			' caller's transaction cannot roll it back.
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using cmdDelete As New SqlCommand(strSQL, scConnection)
					cmdDelete.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)
					' The affected-row count is discarded, so deleting a key that does not
					' exist completes without error.
					cmdDelete.ExecuteNonQuery()
				End Using
				scConnection.Close()
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.Delete: Error deleting data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try
	End Sub ' Delete

	''' <summary>
	''' Delete data in the TRANSACTION table.
	''' </summary>
	''' <param name="scConnection">The <see cref="SqlConnection">SqlConnection</see> to use.</param>
	''' <param name="lngfldTransactionID">The row that matches this value in the fldTransactionID field will be deleted.</param>
	Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal lngfldTransactionID As Int64)
		Try
			' scConnection must already be open, because ExecuteNonQuery does not open it. The
			' command has no transaction, so if one is pending on the connection, ADO.NET
			' rejects the command and the caller gets an ApplicationException.
			Const strSQL As String = "DELETE FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID"
			Using cmdDelete As New SqlCommand(strSQL, scConnection)
				cmdDelete.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)
				' As in the other overload, a missing key deletes nothing and raises no error.
				cmdDelete.ExecuteNonQuery()
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbTRANSACTION.Delete: Error deleting data from table ""TRANSACTION"": " & ex.Message, ex)
		End Try
	End Sub ' Delete

#End Region

End Class
