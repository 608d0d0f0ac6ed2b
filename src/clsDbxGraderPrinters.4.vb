' Reads rows of the xGraderPrinters table into typed containers: whole data sets, single typed
' rows or typed tables. The GetDataSet and GetRecord family opens its own connection from
' g_strConnectionString. The GetDataRow and GetDataTable family runs on a connection the caller
' passes in and leaves that connection's lifetime to the caller. Filtered variants take
' SqlParameter objects whose names, minus the '@', double as column names, and build a WHERE
' clause of ANDed conditions from them; Like variants use LIKE for string values, and Sort
' variants append the caller's text after ORDER BY. Every function wraps failures in an
' ApplicationException, except thread aborts, which pass through unchanged.
Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxGraderPrinters

#Region "GetDRD"
	'*******************************************************************************
	'
	'                             Database Access Class Layer
	'                           GetDataSet, GetRecord Functions 
	'
	'*******************************************************************************

	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
			 ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters
		' Filters by any mix of columns and sorts the result. Each parameter name, stripped of
		' '@', is used as the column name, so @LeftBayLotNo must match a real column. String
		' values are compared with LIKE, so a value such as "A%" matches lot numbers starting with
		' A, while other types use '='. With no parameters the query returns every row, still
		' ordered.
		Try
			Dim alist As New List(Of String)
			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			For Each Param As SqlParameter In aspParams
				If Not Param.ParameterName.StartsWith("@") Then
					' This throw happens inside the Try, so the caller receives it wrapped again
					' by the generic Catch below, with this text placed after the method prefix.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + Param.ParameterName)
				End If

				' TypeOf on a Nothing value yields False, and DBNull.Value is not a String, so
				' both fall into the '=' branch.
				If TypeOf (Param.Value) Is String Then
					' Trim removes '@' from both ends of the name, so "@LeftBayNo" becomes the
					' column [LeftBayNo] while the placeholder keeps its '@'.
					alist.Add("[" & Param.ParameterName.Trim("@"c) & "] LIKE " & Param.ParameterName)
				Else
					alist.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
				End If
			Next
			If alist.Count > 0 Then
				' Conditions are ANDed: parameters @GraderPrinterNo = 3 and @LeftBayLotNo = "L%"
				' give WHERE [GraderPrinterNo] = @GraderPrinterNo AND [LeftBayLotNo] LIKE
				' @LeftBayLotNo.
				strSql &= " WHERE " & Join(alist.ToArray, " AND ")
			End If
			' strOrderBy is inserted as SQL text, not as a parameter, so it must be a valid ORDER
			' BY list such as "[GraderPrinterNo] DESC". An empty string leaves a bare ORDER BY
			' that the server rejects, which surfaces as the wrapped ApplicationException.
			strSql &= " ORDER BY " & strOrderBy

			' A fresh connection is built from the shared g_strConnectionString for each call and
			' disposed when the Using ends, so nothing is held between calls.
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSql, scConnection)
					' The caller's SqlParameter objects themselves are attached, so each must not
					' already belong to another command's parameter collection. Each name must
					' also exactly match the placeholder written into the WHERE text.
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						Dim dsxGraderPrinters As New clsDsxGraderPrinters
						' Fill loads the rows into the data set under the table name
						' "xGraderPrinters"; a query that matches nothing returns the data set
						' without raising an error.
						sdaAdapter.Fill(dsxGraderPrinters, "xGraderPrinters")
						' Returning from inside the Using blocks still disposes the adapter,
						' command and connection on the way out.
						Return dsxGraderPrinters
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are rethrown unchanged so they are not buried inside an
			' ApplicationException.
			Throw
		Catch ex As Exception
			' All other failures, including connection and SQL errors, are wrapped with the
			' original kept as InnerException; the prefix reads GetDataSet, which is the name
			' shown in messages from this function.
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataSet(ByVal intGraderPrinterID As Integer) As clsDsxGraderPrinters
		' Loads the printer whose GraderPrinterID equals the argument into a new data set; an ID
		' that does not exist yields no rows rather than an error.
		Try

			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID"
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSql, scConnection)
					' AddWithValue infers an Int parameter from the Integer argument, matching the
					' @GraderPrinterID placeholder in the fixed query text.
					scCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						Dim dsxGraderPrinters As New clsDsxGraderPrinters
						sdaAdapter.Fill(dsxGraderPrinters, "xGraderPrinters")
						Return dsxGraderPrinters
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
			 ByVal intGraderPrinterID As Integer) As clsDsxGraderPrinters
		' Same lookup by ID as GetDataSet, with strOrderBy appended after ORDER BY. The sort text
		' becomes part of the SQL itself, while the ID travels as a parameter.
		Try

			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID ORDER BY " + strOrderBy
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						Dim dsxGraderPrinters As New clsDsxGraderPrinters
						sdaAdapter.Fill(dsxGraderPrinters, "xGraderPrinters")
						Return dsxGraderPrinters
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The prefix reads GetDataSet here too, so messages from this sort variant and from
			' GetDataSet look alike.
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetRecord(ByVal intGraderPrinterID As Integer) As clsDsxGraderPrinters
		' Runs the same ID query as GetDataSet and returns the same kind of data set; only the
		' error prefix differs.
		Try

			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID"
			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						Dim dsxGraderPrinters As New clsDsxGraderPrinters
						sdaAdapter.Fill(dsxGraderPrinters, "xGraderPrinters")
						Return dsxGraderPrinters
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxGraderPrinters.GetRecord: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters
		' Matches every parameter with '=', strings included, so wildcard characters such as '%'
		' in a value are compared literally, unlike GetRecordLike. Passing no parameters returns
		' the whole table.
		Try
			Dim alist As New List(Of String)
			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			For Each Param As SqlParameter In aspParams
				If Not Param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + Param.ParameterName)
				End If

				alist.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
			Next
			If alist.Count > 0 Then
				strSql &= " WHERE " & Join(alist.ToArray, " AND ")
			End If

			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSql, scConnection)
					' Placeholders in the WHERE text come from the same parameter names being
					' added here, so text and parameter collection always line up.
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						Dim dsxGraderPrinters As New clsDsxGraderPrinters
						sdaAdapter.Fill(dsxGraderPrinters, "xGraderPrinters")
						Return dsxGraderPrinters
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Wrapped with the GetRecord prefix and the original exception kept as InnerException.
			Throw New ApplicationException("clsDbxGraderPrinters.GetRecord: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters
		' Uses the same WHERE building as GetDataSetLikeSort but adds no ORDER BY, so row order is
		' left to the server. Strings use LIKE and other values use '='.
		Try
			Dim alist As New List(Of String)
			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			For Each Param As SqlParameter In aspParams
				If Not Param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + Param.ParameterName)
				End If

				If TypeOf (Param.Value) Is String Then
					alist.Add("[" & Param.ParameterName.Trim("@"c) & "] LIKE " & Param.ParameterName)
				Else
					alist.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
				End If
			Next
			If alist.Count > 0 Then
				strSql &= " WHERE " & Join(alist.ToArray, " AND ")
			End If

			Using scConnection As New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSql, scConnection)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						Dim dsxGraderPrinters As New clsDsxGraderPrinters
						sdaAdapter.Fill(dsxGraderPrinters, "xGraderPrinters")
						Return dsxGraderPrinters
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The prefix reads GetRecord, so errors from this function and from both GetRecord
			' overloads share the same text.
			Throw New ApplicationException("clsDbxGraderPrinters.GetRecord: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

#End Region

#Region "GetDRT"
	'*******************************************************************************
	'
	'                             Database Access Class Layer
	'                           GetDataRow, GetDataTable Functions 
	'
	'*******************************************************************************

	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbxGraderPrinters.clsDrxGraderPrinters
		' Returns the first row of the unfiltered table, or Nothing when the table is empty;
		' starting as Nothing is what gives the empty case its result. The query has no ORDER BY,
		' so which row comes first is up to the server. The connection belongs to the caller: Fill
		' opens it if it is closed and closes it again, and leaves an already open connection
		' open.
		Dim drxGraderPrinters As clsDbxGraderPrinters.clsDrxGraderPrinters = Nothing
		Try

			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			Using scCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtxGraderPrinters As New clsDtxGraderPrinters
						sdaAdapter.Fill(dtxGraderPrinters)
						If dtxGraderPrinters.Rows.Count > 0 Then
							' Only Rows(0) is kept; any further rows the query returned are
							' ignored.
							drxGraderPrinters = CType(dtxGraderPrinters.Rows(0), clsDrxGraderPrinters)
						End If
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
		' Reached both when a row was found and when none was, because the Return sits after the
		' Try.
		Return drxGraderPrinters
	End Function

	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxGraderPrinters.clsDrxGraderPrinters
		' Builds an all '=' WHERE clause from the parameters, as GetRecord does, and returns the
		' first matching row or Nothing. With several matches, which row is returned depends on
		' the order the server sends them.
		Dim drxGraderPrinters As clsDbxGraderPrinters.clsDrxGraderPrinters = Nothing
		Try
			Dim alist As New List(Of String)
			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			For Each Param As SqlParameter In aspParams
				If Not Param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + Param.ParameterName)
				End If

				alist.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
			Next
			If alist.Count > 0 Then
				strSql &= " WHERE " & Join(alist.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strSql, scConnection)
				' No transaction is assigned to this command, so a caller connection with an open
				' local SqlTransaction cannot run it.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtxGraderPrinters As New clsDtxGraderPrinters
						sdaAdapter.Fill(dtxGraderPrinters)
						If dtxGraderPrinters.Rows.Count > 0 Then
							drxGraderPrinters = CType(dtxGraderPrinters.Rows(0), clsDrxGraderPrinters)
						End If
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Wrapped with the GetDataRow prefix; the caller's connection is not closed here,
			' whatever state it was in.
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
		Return drxGraderPrinters
	End Function

	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxGraderPrinters.clsDrxGraderPrinters
		' Works like GetDataRow with parameters, but string values use LIKE, so a pattern can
		' match several rows and only the first one returned is kept.
		Dim drxGraderPrinters As clsDbxGraderPrinters.clsDrxGraderPrinters = Nothing
		Try
			Dim alist As New List(Of String)
			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			For Each Param As SqlParameter In aspParams
				If Not Param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + Param.ParameterName)
				End If

				If TypeOf (Param.Value) Is String Then
					alist.Add("[" & Param.ParameterName.Trim("@"c) & "] LIKE " & Param.ParameterName)
				Else
					alist.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
				End If
			Next
			If alist.Count > 0 Then
				strSql &= " WHERE " & Join(alist.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtxGraderPrinters As New clsDtxGraderPrinters
						sdaAdapter.Fill(dtxGraderPrinters)
						If dtxGraderPrinters.Rows.Count > 0 Then
							drxGraderPrinters = CType(dtxGraderPrinters.Rows(0), clsDrxGraderPrinters)
						End If
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Shares the GetDataRow prefix, so log text does not distinguish this Like variant.
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
		Return drxGraderPrinters
	End Function

	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal intGraderPrinterID As Integer) As clsDbxGraderPrinters.clsDrxGraderPrinters
		' Looks up one printer by GraderPrinterID on the caller's connection; Nothing means no
		' printer with that ID was found.
		Dim drxGraderPrinters As clsDbxGraderPrinters.clsDrxGraderPrinters = Nothing
		Try

			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID"
			Using scCommand As New SqlCommand(strSql, scConnection)
				' The ID is bound as a parameter, so only the fixed query text reaches the server.
				scCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtxGraderPrinters As New clsDtxGraderPrinters
						sdaAdapter.Fill(dtxGraderPrinters)
						If dtxGraderPrinters.Rows.Count > 0 Then
							drxGraderPrinters = CType(dtxGraderPrinters.Rows(0), clsDrxGraderPrinters)
						End If
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
		Return drxGraderPrinters
	End Function

	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbxGraderPrinters.clsDtxGraderPrinters
		' Returns all rows in a new typed table. The table is not inside a Using because it is the
		' return value; the caller owns it from then on.
		Try

			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			Using scCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtxGraderPrinters As New clsDtxGraderPrinters
					sdaAdapter.Fill(dtxGraderPrinters)
					' Disposal of the adapter and command happens as this Return leaves the Using
					' blocks; the table itself is handed back intact.
					Return dtxGraderPrinters
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
			 ByVal scConnection As SqlConnection) As clsDbxGraderPrinters.clsDtxGraderPrinters
		' Returns all rows ordered by strOrderBy, which is placed into the SQL as given. Unlike
		' GetDataTable, the sort text comes first in the argument list, before the connection.
		Try

			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters] ORDER BY " + strOrderBy
			Using scCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtxGraderPrinters As New clsDtxGraderPrinters
					sdaAdapter.Fill(dtxGraderPrinters)
					Return dtxGraderPrinters
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Wrapped with the GetDataTable prefix, the same text the unsorted overloads use.
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxGraderPrinters.clsDtxGraderPrinters
		' Filtered table using '=' for every parameter; it is the table counterpart of GetDataRow
		' with parameters. With no parameters it returns the same rows as GetDataTable.
		Try
			Dim alist As New List(Of String)
			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			For Each Param As SqlParameter In aspParams
				If Not Param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + Param.ParameterName)
				End If

				alist.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
			Next
			If alist.Count > 0 Then
				strSql &= " WHERE " & Join(alist.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strSql, scConnection)
				' The same parameter objects named in the WHERE text are attached, so a parameter
				' present here but absent from the text cannot occur.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtxGraderPrinters As New clsDtxGraderPrinters
					sdaAdapter.Fill(dtxGraderPrinters)
					Return dtxGraderPrinters
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Errors from both GetDataTable overloads carry this same prefix.
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
			 ByVal scConnection As SqlConnection, _
			 ByVal ParamArray aspParams() As SqlParameter) As clsDbxGraderPrinters.clsDtxGraderPrinters
		' Filtered and sorted. The WHERE clause is built first and ORDER BY is appended last, the
		' order SQL requires. For example, @IsActive = True with "[GraderPrinterNo]" produces
		' WHERE [IsActive] = @IsActive ORDER BY [GraderPrinterNo].
		Try
			Dim alist As New List(Of String)
			Dim strSql As String = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"
			For Each Param As SqlParameter In aspParams
				If Not Param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + Param.ParameterName)
				End If

				alist.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
			Next
			If alist.Count > 0 Then
				strSql &= " WHERE " & Join(alist.ToArray, " AND ")
			End If
			' The sort text is appended even when there are no parameters, giving all rows in that
			' order.
			strSql &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtxGraderPrinters As New clsDtxGraderPrinters
					sdaAdapter.Fill(dtxGraderPrinters)
					Return dtxGraderPrinters
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Wrapped with the GetDataTable prefix and the original exception kept as
			' InnerException for diagnosis.
			Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " + ex.Message, ex)
		End Try
	End Function

#End Region

End Class
