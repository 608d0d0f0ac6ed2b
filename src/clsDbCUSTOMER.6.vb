Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Partial Friend NotInheritable Class clsDbCUSTOMER

#Region " Methods "

#Region " Order By Validation "

	''' <summary>
	''' Checks the only caller text that goes into the SQL as literal text rather than as a
	''' parameter. It accepts one or more column names, each optionally in brackets and followed by
	''' ASC or DESC in any case, separated by commas. For example "fldCustomerName desc,
	''' [fldCustomerID]" passes, while "CUSTOMER.fldCustomerName", "fldCustomerName; SELECT 1" and
	''' "" fail. Nothing, empty or all-whitespace input is rejected, so every Sort method needs at
	''' least one column.
	''' </summary>
	Private Shared Function CheckCustomerOrderBy(ByVal strOrderBy As String) As String

		' Allow only column names, separated by commas, with an optional sort direction
		If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
			' This is thrown before any command is built, so a bad clause never reaches the
			' server. The caller's own catch wraps it again, so it arrives as the InnerException
			' of a second ApplicationException.
			Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
		End If

		' The clause is returned exactly as given, brackets and spacing included. Names are not
		' checked against the table, so an unknown column passes here and fails at the server.
		Return strOrderBy
	End Function

#End Region

#Region " Get Dataset Methods "

#Region " General Get Dataset Methods "

	''' <summary>
	''' Returns CUSTOMER rows matching every parameter exactly, sorted by strOrderBy.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER
		Try

			Dim strSql As String
			Dim aspParam As SqlParameter

			' Add any query parameters
			Dim aListParams As New List(Of String)
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			' Each parameter name must be "@" followed by a column name, because the name minus
			' its "@" becomes the filtered column. For example, "@fldCustomerCode" produces
			' "[fldCustomerCode] = @fldCustomerCode". These SqlParameter objects are added to this
			' command's collection, and ADO.NET will not let one parameter belong to two
			' collections, so callers need new instances for each call.
			For Each aspParam In aspParams

				' Check parameter name
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If

				' Add a parameter for this query
				aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)

			Next

			' Add parameters to the query
			If aListParams.Count > 0 Then
				' All filters are joined with AND, so every one must hold. With no parameters
				' there is no WHERE clause and every row in CUSTOMER is returned.
				strSql &= " WHERE " & Join(aListParams.ToArray, " AND ")
			End If

			' Add the ORDER BY clause
			strSql &= " ORDER BY " & CheckCustomerOrderBy(strOrderBy)

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection)

				' Add any specified parameters to the query
				scCommand.Parameters.AddRange(aspParams)

				' If the connection is closed, Fill opens it and closes it again afterwards. A
				' connection that is already open is left open.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetDataSetSort = New clsDsCUSTOMER()
					' Rows are loaded into the data set's table named CUSTOMER. Fill creates a
					' table of that name if the data set has none.
					sdaAdapter.Fill(GetDataSetSort, "CUSTOMER")

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			' Every failure except a thread abort, including the "@" check and a rejected ORDER
			' BY, leaves here as an ApplicationException with the original as InnerException. The
			' abort is rethrown unchanged because its catch comes first.
			Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

	''' <summary>
	''' Returns CUSTOMER rows that match string parameters by pattern and all other parameters by
	''' equality, unsorted.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER
		Try

			Dim strSql As String
			Dim aspParam As SqlParameter

			' Add any query parameters
			Dim aListParams As New List(Of String)
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			For Each aspParam In aspParams

				' Check parameter name
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If

				' Add a parameter for this query
				If TypeOf aspParam.Value Is String Then
					' String values use LIKE, so the caller supplies any wildcards. For example,
					' "Smi%" matches "Smith". A value without "%", "_" or "[" must match the whole
					' column. The same characters inside a literal value are still read as pattern
					' syntax.
					aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
				Else
					' Other values, including DBNull and Nothing, fall through to "=". A NULL
					' value compared with "=" matches no row.
					aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
				End If

			Next

			' Add parameters to the query
			If aListParams.Count > 0 Then
				strSql &= " WHERE " & Join(aListParams.ToArray, " AND ")
			End If

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection)

				' Add any specified parameters to the query
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetDataSetLike = New clsDsCUSTOMER()
					sdaAdapter.Fill(GetDataSetLike, "CUSTOMER")

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

	''' <summary>
	''' Same filtering as GetDataSetLike, sorted by strOrderBy. A rejected sort clause stops the
	''' call before the query runs.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER
		Try

			Dim strSql As String
			Dim aspParam As SqlParameter

			' Add any query parameters
			Dim aListParams As New List(Of String)
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			For Each aspParam In aspParams

				' Check parameter name
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If

				' Add a parameter for this query
				If TypeOf aspParam.Value Is String Then
					aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
				Else
					aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
				End If

			Next

			' Add parameters to the query
			If aListParams.Count > 0 Then
				strSql &= " WHERE " & Join(aListParams.ToArray, " AND ")
			End If

			' Add the ORDER BY clause
			strSql &= " ORDER BY " & CheckCustomerOrderBy(strOrderBy)

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection)

				' Add any specified parameters to the query
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetDataSetLikeSort = New clsDsCUSTOMER()
					sdaAdapter.Fill(GetDataSetLikeSort, "CUSTOMER")

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

#End Region

#Region " Primary Key Get Dataset Methods "

	''' <summary>
	''' Returns a data set holding the row with this ID. The table is empty when no row has it.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngfldCustomerID As Long) As clsDsCUSTOMER
		Try

			' Create a command that returns all columns based on a primary key value in the table
			Dim strSql As String
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			' The ID goes in as a parameter. AddWithValue infers bigint from the Long.
			strSql &= " WHERE [fldCustomerID] = @fldCustomerID"

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection)

				' Specify query parameters
				scCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetDataSet = New clsDsCUSTOMER()
					sdaAdapter.Fill(GetDataSet, "CUSTOMER")

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngfldCustomerID As Long) As clsDsCUSTOMER
		Try

			' Create a command that returns all columns based on a primary key value in the table
			Dim strSql As String
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			' The sort clause is validated here even though at most the rows for one ID are
			' returned, so an invalid clause still makes the call fail.
			strSql &= " WHERE [fldCustomerID] = @fldCustomerID ORDER BY " & CheckCustomerOrderBy(strOrderBy)

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection)

				' Specify query parameters
				scCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetDataSetSort = New clsDsCUSTOMER()
					sdaAdapter.Fill(GetDataSetSort, "CUSTOMER")

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

#End Region

#End Region

#Region " Get Record Methods "

	''' <summary>
	''' Same query and result as GetDataSet by ID. Only the method name in the error text differs.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngfldCustomerID As Long) As clsDsCUSTOMER
		Try

			' Create a command that returns all columns based on a primary key value in the table
			Dim strSql As String
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			strSql &= " WHERE [fldCustomerID] = @fldCustomerID"

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection)

				' Specify query parameters
				scCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetRecord = New clsDsCUSTOMER()
					sdaAdapter.Fill(GetRecord, "CUSTOMER")

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

	''' <summary>
	''' Despite the name, this returns every row matching all parameters exactly, not just one. With
	''' no parameters it returns the whole table.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER
		Try

			Dim strSql As String
			Dim aspParam As SqlParameter

			' Add any query parameters
			Dim aListParams As New List(Of String)
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			For Each aspParam In aspParams

				' Check parameter name
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If

				' Add a parameter for this query
				aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)

			Next

			' Add parameters to the query
			If aListParams.Count > 0 Then
				strSql &= " WHERE " & Join(aListParams.ToArray, " AND ")
			End If

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection)

				' Add any specified parameters to the query
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetRecord = New clsDsCUSTOMER()
					sdaAdapter.Fill(GetRecord, "CUSTOMER")

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

	''' <summary>
	''' Pattern version of GetRecord. String values use LIKE and other values use "=". Every
	''' matching row is returned.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER
		Try

			Dim strSql As String
			Dim aspParam As SqlParameter

			' Add any query parameters
			Dim aListParams As New List(Of String)
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			For Each aspParam In aspParams

				' Check parameter name
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If

				' Add a parameter for this query
				If TypeOf aspParam.Value Is String Then
					aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
				Else
					aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
				End If

			Next

			' Add parameters to the query
			If aListParams.Count > 0 Then
				strSql &= " WHERE " & Join(aListParams.ToArray, " AND ")
			End If

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection)

				' Add any specified parameters to the query
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetRecordLike = New clsDsCUSTOMER()
					sdaAdapter.Fill(GetRecordLike, "CUSTOMER")

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

#End Region

#Region " Get DataRow Methods "

#Region " General Get Datarow Methods "

	''' <summary>
	''' With no WHERE and no ORDER BY, the returned row is whichever the server sends first, and SQL
	''' does not define that order. If the connection has a pending local transaction, stTransaction
	''' must be that transaction. Passing Nothing in that case makes the command fail.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbCUSTOMER.clsDrCUSTOMER
		Try

			' Create a query that selects a record
			Dim strSql As String
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Using dtCUSTOMER As New clsDbCUSTOMER.clsDtCUSTOMER

						' Fill a table using the SqlDataAdapter
						sdaAdapter.Fill(dtCUSTOMER)

						' Return the row
						If dtCUSTOMER.Rows.Count > 0 Then
							' Only the first row is kept when several match. The caller gets
							' Nothing when none match.
							GetDataRow = CType(dtCUSTOMER.Rows(0), clsDbCUSTOMER.clsDrCUSTOMER)
						Else
							GetDataRow = Nothing
						End If

					End Using

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

	''' <summary>
	''' Exact-match filter run inside the given transaction. Returns the first matching row, or
	''' Nothing.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbCUSTOMER.clsDrCUSTOMER
		Try

			Dim strSql As String
			Dim aspParam As SqlParameter

			' Add any query parameters
			Dim aListParams As New List(Of String)
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			For Each aspParam In aspParams

				' Check parameter name
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If

				' Add a parameter for this query
				aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)

			Next

			' Add parameters to the query
			If aListParams.Count > 0 Then
				strSql &= " WHERE " & Join(aListParams.ToArray, " AND ")
			End If

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

				' Add any specified parameters to the query
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Using dtCUSTOMER As New clsDbCUSTOMER.clsDtCUSTOMER

						' Fill a table using the SqlDataAdapter
						sdaAdapter.Fill(dtCUSTOMER)

						' Return the row
						If dtCUSTOMER.Rows.Count > 0 Then
							GetDataRow = CType(dtCUSTOMER.Rows(0), clsDbCUSTOMER.clsDrCUSTOMER)
						Else
							GetDataRow = Nothing
						End If

					End Using

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

	''' <summary>
	''' Pattern filter run inside the given transaction. Returns the first matching row, or Nothing.
	''' With no parameters it is the same as the unfiltered GetDataRow.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbCUSTOMER.clsDrCUSTOMER
		Try

			Dim strSql As String
			Dim aspParam As SqlParameter

			' Add any query parameters
			Dim aListParams As New List(Of String)
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			For Each aspParam In aspParams

				' Check parameter name
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
				End If

				' Add a parameter for this query
				If TypeOf aspParam.Value Is String Then
					aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
				Else
					aListParams.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
				End If

			Next

			' Add parameters to the query
			If aListParams.Count > 0 Then
				strSql &= " WHERE " & Join(aListParams.ToArray, " AND ")
			End If

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

				' Add any specified parameters to the query
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Using dtCUSTOMER As New clsDbCUSTOMER.clsDtCUSTOMER

						' Fill a table using the SqlDataAdapter
						sdaAdapter.Fill(dtCUSTOMER)

						' Return the row
						If dtCUSTOMER.Rows.Count > 0 Then
							GetDataRowLike = CType(dtCUSTOMER.Rows(0), clsDbCUSTOMER.clsDrCUSTOMER)
						Else
							GetDataRowLike = Nothing
						End If

					End Using

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

#End Region

#Region " Primary Key Get Datarow Methods "

	''' <summary>
	''' Row with this ID, read inside the given transaction. Returns Nothing when the ID is absent.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldCustomerID As Long) As clsDbCUSTOMER.clsDrCUSTOMER
		Try

			' Create a query that returns a record based on a primary key value
			Dim strSql As String
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			strSql &= " WHERE [fldCustomerID] = @fldCustomerID"

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

				' Specify query parameters
				scCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Using dtCUSTOMER As New clsDbCUSTOMER.clsDtCUSTOMER

						' Fill a table using the SqlDataAdapter
						sdaAdapter.Fill(dtCUSTOMER)

						' Return the row
						If dtCUSTOMER.Rows.Count > 0 Then
							' The row is returned even though its table is disposed when the Using
							' block ends.
							GetDataRow = CType(dtCUSTOMER.Rows(0), clsDbCUSTOMER.clsDrCUSTOMER)
						Else
							GetDataRow = Nothing
						End If

					End Using

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

#End Region

#End Region

#Region " Get DataTable Methods (Deprecated) "

	''' <summary>
	''' Returns every row in CUSTOMER as a typed table. The query has no filter and no limit.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbCUSTOMER.clsDtCUSTOMER
		Try

			' Create a command that returns all columns in the table
			Dim strSql As String
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetDataTable = New clsDbCUSTOMER.clsDtCUSTOMER()
					sdaAdapter.Fill(GetDataTable)

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

	''' <summary>
	''' Every row in CUSTOMER, sorted by strOrderBy after the clause has passed
	''' CheckCustomerOrderBy.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbCUSTOMER.clsDtCUSTOMER
		Try

			' Create a command that returns all columns in the table
			Dim strSql As String
			strSql = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
			' Validation runs before the command is created, so a rejected clause never uses the
			' connection or transaction.
			strSql &= " ORDER BY " & CheckCustomerOrderBy(strOrderBy)

			' Issue the SELECT statement to fill a table
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Fill a table using the SqlDataAdapter
					GetDataTableSort = New clsDbCUSTOMER.clsDtCUSTOMER()
					sdaAdapter.Fill(GetDataTableSort)

				End Using

			End Using

		Catch thrEx As Threading.ThreadAbortException

			' Re-throw ThreadAbortException
			Throw

		Catch exError As Exception

			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & exError.Message, exError)

		End Try
	End Function

#End Region

#End Region

End Class
