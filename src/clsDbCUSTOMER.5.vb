Partial Friend NotInheritable Class clsDbCUSTOMER
	''' <summary>
	''' Returns one row from the unfiltered table. The caller cannot choose which row.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDrCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data row.
		' Accepts: 	a connection to use
		' Returns: 	a data row
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		' Dimension a data row
		Dim cusRow As clsDrCUSTOMER = Nothing
	
	
			' Dimension an SQL string
		Dim strSQL As String
	
		' The thread abort is caught first and rethrown unchanged so the general handler never
		' wraps it. Any other failure reaches the caller as an ApplicationException with the
		' original as InnerException. An empty result is not a failure.
		Try
			' Build the sql string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' The adapter opens a closed connection for the fill and closes it again
				' afterwards, but it leaves an already open connection open.
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					Using dtTemp As New clsDtCUSTOMER

						' Fill the data table
						daTemp.Fill(dtTemp)

						' Test for a valid result
						If dtTemp.Rows.Count > 0 Then
							' Without a filter this is the first row of the whole table in server
							' order, or Nothing when the table is empty. The assignment succeeds
							' only if the table's rows are clsDrCUSTOMER instances; otherwise the
							' cast error is wrapped like any other failure.
							cusRow = dtTemp.Rows(0)
						End If

					End Using
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try

		' Function result
		GetDataRow = cusRow

	End Function

	''' <summary>
	''' Exact-match lookup. Every parameter name must start with '@', and its remainder must equal a
	''' CUSTOMER column. A name without the '@' throws before any query runs.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data row.
		' Accepts: 	a connection to use
		'			array of SQL parameter objects
		' Returns: 	a data row
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		' Dimension a data row
		Dim cusRow As clsDrCUSTOMER = Nothing
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Dimension a list of SQL parameters
			Dim arlParams As New List(Of String)

			' Dimension an SQL parameter object
			Dim spTemp As SqlClient.SqlParameter

			' Build the SQL string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Loop through the array of SQL parameters
			For Each spTemp In aspParams

				' Check for parameter name
				' Call error in case developer forgets about leading parameter name character
				If Not spTemp.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spTemp.ParameterName)

				' Add to the list
				arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
					spTemp.ParameterName)

			Next

			' Complete the SQL string
			If arlParams.Count > 0 Then
				' Each parameter name without its '@' is used as the column name, so
				' "@fldCustomerCode" becomes "[fldCustomerCode] = @fldCustomerCode". Every
				' parameter must therefore name a real column. The conditions are joined with AND,
				' and with no parameters there is no WHERE clause, so the whole table is read.
				strSQL &= " WHERE " & Join(arlParams.ToArray, " AND ")
			End If

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' A parameter object can belong to only one command's collection, so callers build
				' fresh parameters for each call instead of passing ones used before.
				cmdTemp.Parameters.AddRange(aspParams)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					Using dtTemp As New clsDtCUSTOMER

						' Fill the data table
						daTemp.Fill(dtTemp)

						' Test for a valid result
						If dtTemp.Rows.Count > 0 Then
							' Only the first returned row is kept. Several rows can match, and
							' with no ORDER BY the server decides which comes first. Nothing is
							' returned when no row matches.
							cusRow = dtTemp.Rows(0)
						End If

					End Using
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try

		' Function result
		GetDataRow = cusRow

	End Function

	''' <summary>
	''' Same rules as the exact lookup, except that String values are compared with LIKE and all
	''' other values with =.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data row.
		'			Uses parameters with wildcards for any parameters of type string.
		' Accepts: 	a connection to use
		'			array of SQL parameter objects
		' Returns: 	a data row
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		' Dimension a data row
		Dim cusRow As clsDrCUSTOMER = Nothing
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Dimension a list of SQL parameters
			Dim arlParams As New List(Of String)

			' Dimension an SQL parameter object
			Dim spTemp As SqlClient.SqlParameter

			' Build the sql string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Loop through the array of SQL parameters
			For Each spTemp In aspParams

				' Check for parameter name
				' Call error in case developer forgets about leading parameter name character
				If Not spTemp.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spTemp.ParameterName)

				' Check for string type
				If TypeOf spTemp.Value Is String Then
					' Use LIKE comparison
					arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & _
						spTemp.ParameterName)
				Else
					' Use equals comparison
					arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
						spTemp.ParameterName)
				End If

			Next

			' Complete the SQL string
			If arlParams.Count > 0 Then
				' Only parameters whose Value is a String get LIKE, so the caller puts any % or _
				' wildcards in the value itself. A string without wildcards must match the whole
				' field. Numbers, Booleans and DBNull use =, and with SQL Server's default null
				' handling, = against DBNull matches no rows.
				strSQL &= " WHERE " & Join(arlParams.ToArray, " AND ")
			End If

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				cmdTemp.Parameters.AddRange(aspParams)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					Using dtTemp As New clsDtCUSTOMER

						' Fill the data table
						daTemp.Fill(dtTemp)

						' Test for a valid result
						If dtTemp.Rows.Count > 0 Then
							' A wildcard value can match many rows, but only the first in server
							' order is returned, or Nothing when none match.
							cusRow = dtTemp.Rows(0)
						End If

					End Using
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try

		' Function result
		GetDataRowLike = cusRow

	End Function

	''' <summary>
	''' Single lookup by fldCustomerID. Returns Nothing when the ID is absent.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
		ByVal lngfldCustomerID As System.Int64) As clsDrCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data row.
		' Accepts: 	a connection to use
		'			primary key value
		' Returns: 	a data row
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		' Dimension a data row
		Dim cusRow As clsDrCUSTOMER = Nothing
	
			' Dimension an SQL string
		Dim strSQL As String
	
		Try
			' Build the SQL string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER] " & _
			"WHERE [fldCustomerID] = @fldCustomerID"

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' AddWithValue types the parameter from the Int64 argument, so the comparison with
				' fldCustomerID is made as bigint.
				cmdTemp.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					Using dtTemp As New clsDtCUSTOMER

						' Fill the data table
						daTemp.Fill(dtTemp)

						' Test for a valid result
						If dtTemp.Rows.Count > 0 Then
							' No row with this ID gives Nothing, not an exception.
							cusRow = dtTemp.Rows(0)
						End If

					End Using
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try

		' Function result
		GetDataRow = cusRow

	End Function

	''' <summary>
	''' Reads every row of the table with no filter or sort.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data table.
		' Accepts: 	a connection to use
		' Returns: 	a data table
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Build the sql string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' This method never disposes the table it creates, so the caller owns it. If the
				' fill fails, the exception propagates and no table is returned.
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					GetDataTable = New clsDtCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataTable)
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' The sort text is pasted into the SQL, so it may hold only column names, each optionally
	''' followed by ASC or DESC and separated by commas. For example, "[fldCustomerName] DESC,
	''' fldCustomerCode" passes, while text with quotes, semicolons, parentheses or other words is
	''' rejected. Column names are not checked
	''' here, so an unknown one fails at the server. Empty text fails the check and Nothing makes
	''' Regex throw; both reach the caller wrapped in ApplicationException.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlClient.SqlConnection) As clsDtCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data table.
		' Accepts: 	a connection to use
		' Returns: 	a data table
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Validate the sort order
			If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then _
				Throw New ArgumentException("Invalid sort order: " & strOrderBy)

			' Build the sql string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER] " & _
			"ORDER BY " & strOrderBy


			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' The caller owns the returned table. A failed fill returns no table.
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					GetDataTableSort = New clsDtCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataTableSort)
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Returns all rows that match every parameter exactly. With no parameters this is the whole
	''' table, and an empty table means nothing matched.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data table.
		' Accepts: 	a connection to use
		'			array of SQL parameter objects
		' Returns: 	a data table
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Dimension a list of SQL parameters
			Dim arlParams As New List(Of String)

			' Dimension an SQL parameter object
			Dim spTemp As SqlClient.SqlParameter

			' Build the SQL string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Loop through the array of SQL parameters
			For Each spTemp In aspParams

				' Check for parameter name
				' Call error in case developer forgets about leading parameter name character
				If Not spTemp.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spTemp.ParameterName)

				' Add to the list
				arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
					spTemp.ParameterName)

			Next

			' Complete the SQL string
			If arlParams.Count > 0 Then
				' An empty parameter list leaves no WHERE clause, so the whole table is returned.
				strSQL &= " WHERE " & Join(arlParams.ToArray, " AND ")
			End If

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' Each parameter object can belong to only one command, so the objects passed in
				' cannot be reused in a later call.
				cmdTemp.Parameters.AddRange(aspParams)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					GetDataTable = New clsDtCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataTable)
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Same filter as GetDataTable with parameters, then sorted by strOrderBy. The sort text
	''' follows the same rules as in the unfiltered sort.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data table.
		' Accepts: 	a connection to use
		'			array of SQL parameter objects
		' Returns: 	a data table
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Dimension a list of SQL parameters
			Dim arlParams As New List(Of String)

			' Dimension an SQL parameter object
			Dim spTemp As SqlClient.SqlParameter

			' Build the SQL string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Loop through the array of SQL parameters
			For Each spTemp In aspParams

				' Check for parameter name
				' Call error in case developer forgets about leading parameter name character
				If Not spTemp.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spTemp.ParameterName)

				' Add to the list
				arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
					spTemp.ParameterName)

			Next

			' Complete the SQL string
			If arlParams.Count > 0 Then
				' The sort text is checked after the WHERE clause is built. A bad parameter name
				' is therefore reported before a bad sort order.
				strSQL &= " WHERE " & Join(arlParams.ToArray, " AND ")
			End If

			' Validate the sort order
			If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then _
				Throw New ArgumentException("Invalid sort order: " & strOrderBy)
			
			' ORDER BY must follow the WHERE clause in SQL. Rejected sort text throws before any
			' command is created.
			strSQL &= " ORDER BY " & strOrderBy

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				cmdTemp.Parameters.AddRange(aspParams)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					GetDataTableSort = New clsDtCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataTableSort)
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Returns all rows where String parameters match with LIKE and other parameters match with =.
	''' The conditions are joined with AND.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data table.
		'			Uses parameters with wildcards for any parameters of type string.
		' Accepts: 	a connection to use
		'			array of SQL parameter objects
		' Returns: 	a data table
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Dimension a list of SQL parameters
			Dim arlParams As New List(Of String)

			' Dimension an SQL parameter object
			Dim spTemp As SqlClient.SqlParameter

			' Build the SQL string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Loop through the array of SQL parameters
			For Each spTemp In aspParams

				' Check for parameter name
				' Call error in case developer forgets about leading parameter name character
				If Not spTemp.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spTemp.ParameterName)

				' Check for string type
				If TypeOf spTemp.Value Is String Then
					' Use LIKE comparison
					arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & _
						spTemp.ParameterName)
				Else
					' Use equals comparison
					arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
						spTemp.ParameterName)
				End If

			Next

			' Complete the SQL string
			If arlParams.Count > 0 Then
				' Every condition must hold for a row to be returned, whether LIKE or =.
				strSQL &= " WHERE " & Join(arlParams.ToArray, " AND ")
			End If

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' The parameter objects named in the WHERE clause are attached here. Each can
				' belong to only one command.
				cmdTemp.Parameters.AddRange(aspParams)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					GetDataTableLike = New clsDtCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataTableLike)
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Same filter as GetDataTableLike, then sorted. The sort text is checked after the filter is
	''' built.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data table.
		'			Uses parameters with wildcards for any parameters of type string.
		' Accepts: 	a connection to use
		'			array of SQL parameter objects
		' Returns: 	a data table
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Dimension a list of SQL parameters
			Dim arlParams As New List(Of String)

			' Dimension an SQL parameter object
			Dim spTemp As SqlClient.SqlParameter

			' Build the SQL string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Loop through the array of SQL parameters
			For Each spTemp In aspParams

				' Check for parameter name
				' Call error in case developer forgets about leading parameter name character
				If Not spTemp.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spTemp.ParameterName)

				' Check for string type
				If TypeOf spTemp.Value Is String Then
					' Use LIKE comparison
					arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & _
						spTemp.ParameterName)
				Else
					' Use equals comparison
					arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
						spTemp.ParameterName)
				End If

			Next

			' Complete the SQL string
			If arlParams.Count > 0 Then
				' With no parameters only the ORDER BY is added, so the whole table comes back
				' sorted.
				strSQL &= " WHERE " & Join(arlParams.ToArray, " AND ")
			End If

			' Validate the sort order
			If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then _
				Throw New ArgumentException("Invalid sort order: " & strOrderBy)
			
			' ORDER BY must follow the WHERE clause in SQL.
			strSQL &= " ORDER BY " & strOrderBy

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' Each parameter object can belong to only one command, so callers pass fresh
				' objects on every call.
				cmdTemp.Parameters.AddRange(aspParams)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					GetDataTableLikeSort = New clsDtCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataTableLikeSort)
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Returns the rows whose fldCustomerID equals the argument, or an empty table when none do.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
		ByVal lngfldCustomerID As System.Int64) As clsDtCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data table.
		' Accepts: 	a connection to use
		'			primary key field value
		' Returns: 	a data table
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Build the sql string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER] " & _
			"WHERE [fldCustomerID] = @fldCustomerID"

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' The Int64 argument gives a bigint parameter, matching the wide ID type used in
				' every ID lookup here.
				cmdTemp.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)
				' The caller owns the returned table, which is empty when the ID is absent.
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					GetDataTable = New clsDtCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataTable)
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Filtered by ID, then sorted. The sort text is checked before the SQL string is built.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlClient.SqlConnection, _
		ByVal lngfldCustomerID As System.Int64) As clsDtCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a data table.
		' Accepts: 	a connection to use
		'			primary key field value
		' Returns: 	a data table
		' Notes: 	throws exceptions for errors - requires error handling by caller
	
		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Validate the sort order
			If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then _
				Throw New ArgumentException("Invalid sort order: " & strOrderBy)

			' Build the sql string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER] " & _
			"WHERE [fldCustomerID] = @fldCustomerID " & _
			"ORDER BY " & strOrderBy

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' The ORDER BY is already part of the SQL, so only the ID value is passed as a
				' parameter.
				cmdTemp.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data table
					GetDataTableSort = New clsDtCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataTableSort)
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Returns a dataset holding every row of CUSTOMER.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a dataset.
		' Accepts: 	a connection to use
		' Returns: 	a dataset
		' Notes: 	throws exceptions for errors - requires error handling by caller

		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Build the sql string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' Filling with a table name loads the rows into the dataset table named
				' "CUSTOMER". If the dataset has no table by that name, a new one is added and
				' receives the rows instead.
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data set
					GetDataSet = New clsDsCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataSet, "CUSTOMER")
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Whole table sorted by strOrderBy, which follows the same character rules as
	''' GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlClient.SqlConnection) As clsDsCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a dataset.
		' Accepts: 	a connection to use
		' Returns: 	a dataset
		' Notes: 	throws exceptions for errors - requires error handling by caller

		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Validate the sort order
			If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then _
				Throw New ArgumentException("Invalid sort order: " & strOrderBy)

			' Build the sql string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER] " & _
			"ORDER BY " & strOrderBy

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' The rows go into the dataset table named "CUSTOMER". A new table is added if no
				' table has that name.
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data set
					GetDataSetSort = New clsDsCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataSetSort, "CUSTOMER")
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

	''' <summary>
	''' Dataset filtered by exact match on every parameter. Names follow the same '@' and column
	''' rules as the other parameter lookups.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsCUSTOMER
		' Purpose: 	This function queries the CUSTOMER table and returns a dataset.
		' Accepts: 	a connection to use
		'			array of SQL parameter objects
		' Returns: 	a dataset
		' Notes: 	throws exceptions for errors - requires error handling in caller

		Try
			' Dimension an SQL string
			Dim strSQL As String

			' Dimension a list of SQL parameters
			Dim arlParams As New List(Of String)

			' Dimension an SQL parameter object
			Dim spTemp As SqlClient.SqlParameter

			' Build the SQL string
			strSQL = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
			"[fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
			"[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
			"[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], " & _
			"[fldCustomerPoints] " & _
			"FROM [CUSTOMER]"

			' Loop through the array of SQL parameters
			For Each spTemp In aspParams

				' Check for parameter name
				' Call error in case developer forgets about leading parameter name character
				If Not spTemp.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spTemp.ParameterName)

				' Add to the list
				arlParams.Add("[" & spTemp.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
					spTemp.ParameterName)

			Next

			' Complete the SQL string
			If arlParams.Count > 0 Then
				' With no parameters there is no WHERE clause and the dataset holds the whole
				' table.
				strSQL &= " WHERE " & Join(arlParams.ToArray, " AND ")
			End If

			' Dimension the SQL objects
			Using cmdTemp As New SqlClient.SqlCommand(strSQL, scConnection)
				' Each parameter object can belong to only one command, so callers build new ones
				' for each call.
				cmdTemp.Parameters.AddRange(aspParams)
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' Create the data set
					GetDataSet = New clsDsCUSTOMER

					' Fill the data table
					daTemp.Fill(GetDataSet, "CUSTOMER")
				End Using
			End Using
		Catch err As Threading.ThreadAbortException
			' Resume Thread Abort
			Throw

		Catch excError As Exception
			' Handle other error - return to the caller
			Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: " & _
			"Error retrieving data from table ""CUSTOMER"": " & excError.Message, excError)
		End Try
	End Function

End Class
