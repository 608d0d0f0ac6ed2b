' Reads rows of the xGraderPrinters table into a new clsDtxGraderPrinters table object or a new
' clsDsxGraderPrinters dataset object, through a family of shared functions that differ only in
' how they filter and sort. Every function builds a SELECT of the same 18 columns and runs it
' through a SqlDataAdapter on the caller's connection. A function either adds no WHERE, adds one
' fixed to GraderPrinterID, or builds one from the names of the SqlParameters passed in. The
' "Sort" variants then append an ORDER BY that CheckOrderBy must accept first. The "Like" variants
' test string values with LIKE, and all others use =. Errors come back as ApplicationException
' with the original as inner exception, except ThreadAbortException, which is rethrown unchanged.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxGraderPrinters

#Region " Select Statements "
	''' <summary>
	''' Returns the rows matching every parameter, joined with AND, in a new clsDtxGraderPrinters.
	''' String values are matched with LIKE so callers can pass wildcards, and other values with =.
	''' With no parameters the WHERE is left out and the whole table is returned.
	''' </summary>
	Friend Shared Function GetDataTableLike( _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDtxGraderPrinters

		' Any exception raised inside this block reaches the final catch and is rethrown as an
		' ApplicationException with the original as its inner exception. That includes the '@'
		' check below, so callers see that message one level down.
		Try
			Dim strSql As String
			Dim aParam As SqlParameter
			' Collects one "[column] operator @name" string per parameter, in the order the
			' parameters were passed.
			Dim alCriteria As New List(Of String)

			' The same column list appears in every select of this class and in CheckOrderBy's
			' list, so adding a column means changing all of them.
			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters]"

			' Creates the WHERE clause when Parameters are provided
			For Each aParam In aspParams
				' The parameter name doubles as the column name, so it must start with '@' and,
				' once the '@' is stripped, must name a column of xGraderPrinters, or the server
				' rejects the query.
				If Not aParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				End If

				' Worked example: @LeftBayLotNo = "A%" and @LeftBayNo = 3 give "[LeftBayLotNo]
				' LIKE @LeftBayLotNo" and "[LeftBayNo] = @LeftBayNo". A value of Nothing or DBNull
				' is not a String, so it takes the = branch.
				If TypeOf aParam.Value Is String Then
					' Trim("@") removes '@' from both ends of the name, so "@LeftBayNo" becomes
					' the bracketed column "[LeftBayNo]".
					alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
					 " LIKE " & aParam.ParameterName)
				Else
					alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
					 " = " & aParam.ParameterName)
				End If
			Next

			' Only parameter names enter the SQL text. The values travel separately through the
			' command's parameter collection.
			If alCriteria.Count > 0 Then
				strSql += " WHERE " & Join(alCriteria.ToArray, " AND ")
			End If

			Using scmCommand As New SqlCommand(strSql, scConnection)
				' AddRange attaches the caller's own SqlParameter objects to this command.
				' SqlClient refuses a parameter that already belongs to another command's
				' collection, so each call needs fresh parameter instances.
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataTable.
					GetDataTableLike = New clsDtxGraderPrinters
					' Fill opens the connection if it is closed and closes it again afterwards; a
					' connection that is already open is left open. When no rows match, the result
					' is an empty object rather than Nothing, because it is created before Fill
					' runs.
					sdaAdapter.Fill(GetDataTableLike)
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataTable: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Uses the same filtering as GetDataTableLike, then sorts by strOrderBy once CheckOrderBy has
	''' accepted it.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort( _
		ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDtxGraderPrinters

		Try
			Dim strSql As String
			Dim aParam As SqlParameter
			Dim alCriteria As New List(Of String)

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters]"

			' Creates the WHERE clause when Parameters are provided
			For Each aParam In aspParams
				If Not aParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				End If

				' Uses the same LIKE or = choice as GetDataTableLike, driven by whether each value
				' is a String.
				If TypeOf aParam.Value Is String Then
					alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
					 " LIKE " & aParam.ParameterName)
				Else
					alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
					 " = " & aParam.ParameterName)
				End If
			Next

			If alCriteria.Count > 0 Then
				strSql += " WHERE " & Join(alCriteria.ToArray, " AND ")
			End If

			' CheckOrderBy either returns the caller's text unchanged or throws, and the catch
			' below wraps that throw. ORDER BY is appended after the WHERE because SQL requires
			' that order.
			strSql += " ORDER BY " & CheckOrderBy(strOrderBy)

			Using scmCommand As New SqlCommand(strSql, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataTable.
					GetDataTableLikeSort = New clsDtxGraderPrinters
					sdaAdapter.Fill(GetDataTableLikeSort)
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataTable: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Returns the rows whose GraderPrinterID equals the given value, in a new
	''' clsDtxGraderPrinters.
	''' </summary>
	Friend Shared Function GetDataTable( _
	 ByVal scConnection As SqlConnection, _
	 ByVal intGraderPrinterID As Integer) _
	 As clsDtxGraderPrinters

		Try
			Dim strSql As String

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID"

			Using scmCommand As New SqlCommand(strSql, scConnection)
				' The parameter is sent typed from the Integer argument, so the ID never appears
				' in the SQL text.
				scmCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataTable.
					GetDataTable = New clsDtxGraderPrinters
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataTable: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Works like GetDataTable but adds an ORDER BY. Because CheckOrderBy runs while the string is
	''' built, a rejected sort order fails before any command is created or sent.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
		ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal intGraderPrinterID As Integer) _
	 As clsDtxGraderPrinters

		Try
			Dim strSql As String

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID ORDER BY " & CheckOrderBy(strOrderBy)

			Using scmCommand As New SqlCommand(strSql, scConnection)
				scmCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataTable.
					GetDataTableSort = New clsDtxGraderPrinters
					sdaAdapter.Fill(GetDataTableSort)
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataTable: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Reads the whole table, unfiltered, into a new clsDsxGraderPrinters.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxGraderPrinters
		Try
			Dim strSql As String

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters]"

			Using scmCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetDataSet = New clsDsxGraderPrinters
					' The name passed to Fill chooses which table of the dataset receives the
					' rows. Fill creates a table with that name if the dataset lacks one.
					sdaAdapter.Fill(GetDataSet, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataSet: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Reads the whole table into the dataset, sorted by strOrderBy after CheckOrderBy accepts it.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsxGraderPrinters
		Try
			Dim strSql As String

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters] ORDER BY " & CheckOrderBy(strOrderBy)

			Using scmCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetDataSetSort = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetDataSetSort, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataSet: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Unlike GetDataSetLike, this compares every parameter with =, so a string such as "A%"
	''' matches only that exact text and not a pattern.
	''' </summary>
	Friend Shared Function GetDataSet( _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxGraderPrinters

		Try
			Dim strSql As String
			Dim aParam As SqlParameter
			Dim alCriteria As New List(Of String)

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters]"

			' Creates the WHERE clause when Parameters are provided
			For Each aParam In aspParams
				If Not aParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				End If

				' Example: @IsActive = True and @LeftBayNo = 2 give " WHERE [IsActive] = @IsActive
				' AND [LeftBayNo] = @LeftBayNo".
				alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
				 " = " & aParam.ParameterName)
			Next

			If alCriteria.Count > 0 Then
				strSql += " WHERE " & Join(alCriteria.ToArray, " AND ")
			End If

			Using scmCommand As New SqlCommand(strSql, scConnection)
				' As in GetDataTableLike, the same SqlParameter instances cannot be passed to a
				' second call.
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetDataSet = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetDataSet, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataSet: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Uses the same equality filter as the parameter overload of GetDataSet, followed by the
	''' checked ORDER BY.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
		ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxGraderPrinters

		Try
			Dim strSql As String
			Dim aParam As SqlParameter
			Dim alCriteria As New List(Of String)

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters]"

			' Creates the WHERE clause when Parameters are provided
			For Each aParam In aspParams
				If Not aParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				End If

				alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
				 " = " & aParam.ParameterName)
			Next

			If alCriteria.Count > 0 Then
				strSql += " WHERE " & Join(alCriteria.ToArray, " AND ")
			End If

			' Appended after the WHERE. An invalid order is thrown from here and wrapped by the
			' catch.
			strSql += " ORDER BY " & CheckOrderBy(strOrderBy)

			Using scmCommand As New SqlCommand(strSql, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetDataSetSort = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetDataSetSort, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataSet: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Dataset form of GetDataTableLike: strings are matched by LIKE and other values by =, with
	''' rows placed in the "xGraderPrinters" table.
	''' </summary>
	Friend Shared Function GetDataSetLike( _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxGraderPrinters

		Try
			Dim strSql As String
			Dim aParam As SqlParameter
			Dim alCriteria As New List(Of String)

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters]"

			' Creates the WHERE clause when Parameters are provided
			For Each aParam In aspParams
				If Not aParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				End If

				If TypeOf aParam.Value Is String Then
					alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
					 " LIKE " & aParam.ParameterName)
				Else
					alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
					 " = " & aParam.ParameterName)
				End If
			Next

			If alCriteria.Count > 0 Then
				strSql += " WHERE " & Join(alCriteria.ToArray, " AND ")
			End If

			Using scmCommand As New SqlCommand(strSql, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetDataSetLike = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetDataSetLike, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataSet: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Works like GetDataSetLike, then applies an ORDER BY that CheckOrderBy has accepted.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort( _
		ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxGraderPrinters

		Try
			Dim strSql As String
			Dim aParam As SqlParameter
			Dim alCriteria As New List(Of String)

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters]"

			' Creates the WHERE clause when Parameters are provided
			For Each aParam In aspParams
				If Not aParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				End If

				If TypeOf aParam.Value Is String Then
					alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
					 " LIKE " & aParam.ParameterName)
				Else
					alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
					 " = " & aParam.ParameterName)
				End If
			Next

			If alCriteria.Count > 0 Then
				strSql += " WHERE " & Join(alCriteria.ToArray, " AND ")
			End If

			strSql += " ORDER BY " & CheckOrderBy(strOrderBy)

			Using scmCommand As New SqlCommand(strSql, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetDataSetLikeSort = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetDataSetLikeSort, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataSet: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Dataset form of GetDataTable, filtering on GraderPrinterID only.
	''' </summary>
	Friend Shared Function GetDataSet( _
	 ByVal scConnection As SqlConnection, _
	 ByVal intGraderPrinterID As Integer) _
	 As clsDsxGraderPrinters

		Try
			Dim strSql As String

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID"

			Using scmCommand As New SqlCommand(strSql, scConnection)
				' Gives the same typed ID parameter as GetDataTable, so only the ID's value
				' reaches the server.
				scmCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetDataSet = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetDataSet, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataSet: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Filters the dataset by GraderPrinterID and adds the checked ORDER BY, which is built into
	''' the string before the command exists.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
		ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal intGraderPrinterID As Integer) _
	 As clsDsxGraderPrinters

		Try
			Dim strSql As String

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID ORDER BY " & CheckOrderBy(strOrderBy)

			Using scmCommand As New SqlCommand(strSql, scConnection)
				scmCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetDataSetSort = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetDataSetSort, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetDataSet: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Runs the same query into the same kind of result as the GetDataSet overload that takes an
	''' ID. Only the method name in its error message differs.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
	 ByVal intGraderPrinterID As Integer) As clsDsxGraderPrinters
		Try
			Dim strSql As String

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID"

			Using scmCommand As New SqlCommand(strSql, scConnection)
				scmCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetRecord = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetRecord, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetRecord: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try
	End Function

	''' <summary>
	''' Runs the same query as the parameter overload of GetDataSet, with = for every value. With no
	''' parameters it returns every row of the table.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters
		Try
			Dim strSql As String
			Dim aParam As SqlParameter
			Dim alCriteria As New List(Of String)

			strSql = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], " & _
							 "[LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], " & _
							 "[RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] " & _
							 "FROM [xGraderPrinters]"

			' Creates the WHERE clause when Parameters are provided
			For Each aParam In aspParams
				If Not aParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				End If

				alCriteria.Add("[" & aParam.ParameterName.Trim("@") & "]" & _
				 " = " & aParam.ParameterName)
			Next

			If alCriteria.Count > 0 Then
				strSql += " WHERE " & Join(alCriteria.ToArray, " AND ")
			End If

			Using scmCommand As New SqlCommand(strSql, scConnection)
				scmCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' Fill the DataSet.
					GetRecord = New clsDsxGraderPrinters
					sdaAdapter.Fill(GetRecord, "xGraderPrinters")
				End Using
			End Using

		Catch eError As System.Threading.ThreadAbortException
			' Do not log this type of error.
			Throw

		Catch eError As Exception
			' Add additional information to the error and re-throw ths error.
			Throw New ApplicationException( _
			 "clsDbxGraderPrinters.GetRecord: Error retrieving data from table " & _
			 """xGraderPrinters"": " & eError.Message, eError)

		End Try
	End Function

	' Accepts only a comma separated list of the table's columns, each with an optional ASC or DESC.
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
		' The first word of each sort part is compared, ignoring case, against these 18 column
		' names.
		Dim astrColumns() As String = {"GraderPrinterID", "GraderPrinterNo", "GraderPrinterIPAddress", _
		 "LeftBayNo", "LeftBayProductCode", "LeftBayFieldID", "LeftBayGrowerID", "LeftBayVendorID", "LeftBayLotNo", "LeftBayLabelName", _
		 "RightBayNo", "RightBayProductCode", "RightBayFieldID", "RightBayGrowerID", "RightBayVendorID", "RightBayLotNo", "RightBayLabelName", "IsActive"}
		Dim strPart As String

		' Splits on commas. VB's Split returns one empty entry for an empty string, and that entry
		' has no words, so it is rejected. A trailing comma, as in "LeftBayNo,", is rejected the
		' same way.
		For Each strPart In Split(strOrderBy, ",")
			' Only spaces separate words, and RemoveEmptyEntries drops repeats, so "LeftBayNo
			' DESC" is two words. A tab between words is not split, so that part fails.
			Dim astrWords() As String = strPart.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
			Dim strColumn As String = ""
			Dim blnValid As Boolean = False

			' A part must have one or two words. "LeftBayNo DESC NULLS" has three and is rejected.
			If astrWords.Length = 1 OrElse astrWords.Length = 2 Then
				' Brackets at either end are stripped only for this lookup, so "[LeftBayNo]"
				' matches LeftBayNo.
				strColumn = astrWords(0).Trim("["c, "]"c)
				blnValid = Array.Exists(astrColumns, _
				 Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))
				' A second word must be ASC or DESC, in any letter case.
				If blnValid AndAlso astrWords.Length = 2 Then
					blnValid = String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
					 String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
				End If
			End If

			' One bad part rejects the whole string, and the message quotes the full input.
			If Not blnValid Then
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
		Next

		' Worked example: "leftbayno desc, [GraderPrinterNo]" passes both parts and comes back
		' exactly as given, including its case and brackets, for the caller to append after ORDER
		' BY.
		Return strOrderBy
	End Function

#End Region ' Select Statements

End Class
