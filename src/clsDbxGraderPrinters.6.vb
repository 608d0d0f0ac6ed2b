' Reads rows from the SQL Server table xGraderPrinters. Every method sends one SELECT of the same
' eighteen columns and returns a typed dataset, a typed table or a single typed row. Filters come
' either from a GraderPrinterID integer or from SqlParameters: each parameter's name, without its
' leading '@', names the column it is compared with, and all comparisons are joined with AND. The
' Like variants compare String values with LIKE and every other value with =. The Sort variants
' append the caller's ORDER BY text only after it passes a pattern check, and every method except
' GetRecordLike runs on the caller's connection and transaction. Any failure other than a thread
' abort reaches the caller as an ApplicationException whose InnerException holds the original
' error.
Partial Friend NotInheritable Class clsDbxGraderPrinters


#Region "  Public Methods  "

    ''' <summary>
    ''' Builds a filtered SELECT from the parameters and fills a new clsDsxGraderPrinters dataset,
    ''' so callers get the rows inside a dataset rather than a bare table. The command is created
    ''' with the connection alone, so it takes part in no transaction. SqlDataAdapter.Fill opens a
    ''' closed connection and closes it again afterwards, and leaves an already open connection
    ''' open.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxGraderPrinters
        Try
            Dim _dsxGraderPrinters As clsDsxGraderPrinters
            Dim strQuery As String
            Dim aspParam As SqlClient.SqlParameter

            ' Holds one comparison per parameter; these become a WHERE clause only when at least
            ' one parameter was passed.
            Dim _strlWhereClauses As New List(Of String)

            ' Fill maps result columns to the typed table by name, so these names must match the
            ' typed table's columns for values to land in its typed properties.
            strQuery = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            ' Each parameter name doubles as the column name. '@LeftBayLotNo' yields both the
            ' column [LeftBayLotNo] and the placeholder @LeftBayLotNo, so a name that matches no
            ' column fails on the server and is reported as an ApplicationException.
            For Each aspParam In aspParams
                ' The '@' is required because the same text becomes the placeholder in the SQL. A
                ' name like 'LeftBayNo' is rejected before any query is sent, and the
                ' ApplicationException thrown here is itself caught by the general handler below
                ' and wrapped a second time.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' The value's type, not the column's, picks the operator. A String value such as
                ' 'AB%' for @LeftBayProductCode keeps rows whose code starts with AB, while 'AB'
                ' with no wildcard behaves as an exact match. Numbers, DBNull and every other
                ' non-String value are compared with =.
                If TypeOf aspParam.Value Is String Then
                    ' Trim strips '@' from both ends of the name before it is bracketed, so
                    ' '@RightBayNo' becomes [RightBayNo].
                    _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & aspParam.ParameterName)
                Else
                    _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] = " & aspParam.ParameterName)
                End If
            Next
            ' With @GraderPrinterNo holding an Integer and @LeftBayLabelName holding a String, the
            ' query ends in WHERE [GraderPrinterNo] = @GraderPrinterNo AND [LeftBayLabelName] LIKE
            ' @LeftBayLabelName. With no parameters, every row is returned.
            If _strlWhereClauses.Count > 0 Then
                strQuery &= " WHERE " & Join(_strlWhereClauses.ToArray, " AND ")
            End If

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection)
                ' AddRange attaches the caller's own SqlParameter objects, and ADO.NET lets a
                ' parameter belong to only one command's collection, so the same parameter objects
                ' cannot be passed to a second call.
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    _dsxGraderPrinters = New clsDsxGraderPrinters()
                    ' Filling with a table name maps the result into the dataset's xGraderPrinters
                    ' table, and creates that table if the dataset has none.
                    sdaAdapter.Fill(_dsxGraderPrinters, "xGraderPrinters")
                End Using
            End Using

            Return _dsxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort keeps its own type instead of being wrapped by
            ' the general handler below.
            Throw
        Catch ex As Exception
            ' Every other failure, including the '@' check above, becomes an ApplicationException
            ' that carries the original message text and keeps the original error as
            ' InnerException.
            Throw New ApplicationException("clsDbxGraderPrinters.GetRecord: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole table and returns only its first row, or Nothing when the table is empty. No
    ''' ORDER BY is sent, so when several rows exist the server decides which one comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbxGraderPrinters.clsDrxGraderPrinters
        ' Stays Nothing unless a row is found; that Nothing is how callers learn that no row was
        ' read.
        Dim drxGraderPrinters As clsDbxGraderPrinters.clsDrxGraderPrinters = Nothing

        Try
            Dim strQuery As String = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            ' The command is bound to stTransaction. When the connection has an open transaction,
            ' SqlClient refuses to run a command on it unless that same transaction is supplied.
            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    ' The typed table is disposed when the block ends, but the row taken from it
                    ' is still handed back to the caller.
                    Using dtxGraderPrinters As New clsDtxGraderPrinters()
                        sdaAdapter.Fill(dtxGraderPrinters)

                        ' Count is checked first because Rows(0) on an empty table throws; an
                        ' empty result therefore yields Nothing instead of an error.
                        If (dtxGraderPrinters.Rows.Count > 0) Then
                            drxGraderPrinters = dtxGraderPrinters.Rows(0)
                        End If
                    End Using
                End Using
            End Using

            Return drxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match counterpart of GetDataRowLike. Every parameter becomes an = comparison whatever
    ''' its value type, so a String value containing '%' is matched literally. Returns the first
    ''' matching row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxGraderPrinters.clsDrxGraderPrinters
        Dim drxGraderPrinters As clsDbxGraderPrinters.clsDrxGraderPrinters = Nothing

        Try
            Dim strQuery As String
            Dim aspParam As SqlClient.SqlParameter

            Dim _strlWhereClauses As New List(Of String)

            strQuery = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            ' Same naming rule as in GetRecordLike: the '@' is required, and the name without it
            ' must be a column of xGraderPrinters.
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' For example, @GraderPrinterIPAddress with a string value yields
                ' [GraderPrinterIPAddress] = @GraderPrinterIPAddress. A DBNull value compared with
                ' = matches no row under the default ANSI_NULLS setting.
                _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] = " & aspParam.ParameterName)
            Next
            ' No parameters means no WHERE clause, so this overload then returns the same row as
            ' the unfiltered GetDataRow.
            If _strlWhereClauses.Count > 0 Then
                strQuery &= " WHERE " & Join(_strlWhereClauses.ToArray, " AND ")
            End If

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    Using dtxGraderPrinters As New clsDtxGraderPrinters()
                        ' Fill loads every matching row, even though only the first is kept.
                        sdaAdapter.Fill(dtxGraderPrinters)

                        ' Several matching rows are not an error: all but the first are discarded,
                        ' in whatever order the server returned them.
                        If (dtxGraderPrinters.Rows.Count > 0) Then
                            drxGraderPrinters = dtxGraderPrinters.Rows(0)
                        End If
                    End Using
                End Using
            End Using

            Return drxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE/= rule of GetRecordLike with the single-row result of GetDataRow, and runs
    ''' inside the caller's transaction. A pattern such as '%North%' can match many rows, of which
    ''' only the first one returned is kept.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxGraderPrinters.clsDrxGraderPrinters
        Dim drxGraderPrinters As clsDbxGraderPrinters.clsDrxGraderPrinters = Nothing

        Try
            Dim strQuery As String
            Dim aspParam As SqlClient.SqlParameter

            Dim _strlWhereClauses As New List(Of String)

            strQuery = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' An Integer passed for a text column is still compared with =, because only
                ' String values switch to LIKE.
                If TypeOf aspParam.Value Is String Then
                    _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & aspParam.ParameterName)
                Else
                    _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If _strlWhereClauses.Count > 0 Then
                strQuery &= " WHERE " & Join(_strlWhereClauses.ToArray, " AND ")
            End If

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    Using dtxGraderPrinters As New clsDtxGraderPrinters()
                        sdaAdapter.Fill(dtxGraderPrinters)

                        ' Returns Nothing when no row matches the patterns, the same way the
                        ' exact-match overload does.
                        If (dtxGraderPrinters.Rows.Count > 0) Then
                            drxGraderPrinters = dtxGraderPrinters.Rows(0)
                        End If
                    End Using
                End Using
            End Using

            Return drxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a row by its GraderPrinterID, using a fixed WHERE clause and a single integer
    ''' parameter. Returns Nothing when no row has that id, and the first row returned if several
    ''' do.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intGraderPrinterID As Integer) As clsDbxGraderPrinters.clsDrxGraderPrinters
        Dim drxGraderPrinters As clsDbxGraderPrinters.clsDrxGraderPrinters = Nothing

        Try
            Dim strQuery As String = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]" _
                & " WHERE [GraderPrinterID] = @GraderPrinterID"

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                ' AddWithValue infers SqlDbType.Int from the Integer argument, so the id travels
                ' as a typed parameter rather than as text inside the query.
                sccCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    Using dtxGraderPrinters As New clsDtxGraderPrinters()
                        sdaAdapter.Fill(dtxGraderPrinters)

                        If (dtxGraderPrinters.Rows.Count > 0) Then
                            drxGraderPrinters = dtxGraderPrinters.Rows(0)
                        End If
                    End Using
                End Using
            End Using

            Return drxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of xGraderPrinters in a new typed table; an empty table, not Nothing,
    ''' means the table has no rows. Unlike the row methods, this method does not dispose the table
    ''' and hands it to the caller.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbxGraderPrinters.clsDtxGraderPrinters
        Try
            Dim dtxGraderPrinters As clsDtxGraderPrinters
            Dim strQuery As String = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    dtxGraderPrinters = New clsDtxGraderPrinters()
                    sdaAdapter.Fill(dtxGraderPrinters)
                End Using
            End Using

            ' Assigning to the function name sets the return value; the function returns it once
            ' the Try block ends.
            GetDataTable = dtxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole table like the unfiltered GetDataTable, but with the caller's ORDER BY
    ''' text appended after FROM once it has passed the pattern check below.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbxGraderPrinters.clsDtxGraderPrinters
        Try
            ' Accepts only a comma-separated list of column names, each optionally followed by ASC
            ' or DESC, so "[LeftBayNo], GraderPrinterNo DESC" passes but any quote, semicolon,
            ' parenthesis or extra word is rejected. Nothing or an empty string becomes "", which
            ' fails because at least one column name is required.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*(?:,\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' This ArgumentException is thrown inside the Try block, so callers receive it
                ' wrapped in an ApplicationException with the ArgumentException as InnerException.
                Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            End If

            Dim dtxGraderPrinters As clsDtxGraderPrinters
            ' Column names cannot be sent as SQL parameters, so the sort text is put into the
            ' query as written. A name that passes the pattern but is not a column fails on the
            ' server.
            Dim strQuery As String = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]" _
                & " ORDER BY " & strOrderBy

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    dtxGraderPrinters = New clsDtxGraderPrinters()
                    sdaAdapter.Fill(dtxGraderPrinters)
                End Using
            End Using

            GetDataTableSort = dtxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns, as a new typed table owned by the caller, every row whose columns equal all the
    ''' given parameter values. With no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxGraderPrinters.clsDtxGraderPrinters
        Try
            Dim dtxGraderPrinters As clsDtxGraderPrinters
            Dim strQuery As String
            Dim aspParam As SqlClient.SqlParameter

            Dim _strlWhereClauses As New List(Of String)

            strQuery = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' The operator is always = here, unlike in the Like variants, so wildcard
                ' characters in string values have no special meaning.
                _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] = " & aspParam.ParameterName)
            Next
            If _strlWhereClauses.Count > 0 Then
                strQuery &= " WHERE " & Join(_strlWhereClauses.ToArray, " AND ")
            End If

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    dtxGraderPrinters = New clsDtxGraderPrinters()
                    sdaAdapter.Fill(dtxGraderPrinters)
                End Using
            End Using

            GetDataTable = dtxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters with = comparisons as the parameterized GetDataTable does, then sorts the rows by
    ''' strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxGraderPrinters.clsDtxGraderPrinters
        Try
            ' The sort text is checked before anything else, so rejected text never reaches SQL.
            ' Besides plain names and bracketed names such as [Left Bay], dotted names like
            ' xGraderPrinters.LeftBayNo also pass.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*(?:,\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            End If

            Dim dtxGraderPrinters As clsDtxGraderPrinters
            Dim strQuery As String
            Dim aspParam As SqlClient.SqlParameter

            Dim _strlWhereClauses As New List(Of String)

            strQuery = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] = " & aspParam.ParameterName)
            Next
            If _strlWhereClauses.Count > 0 Then
                strQuery &= " WHERE " & Join(_strlWhereClauses.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so it is appended only after the filter. A
            ' filter on @IsActive with 'GraderPrinterNo DESC' gives ... WHERE [IsActive] =
            ' @IsActive ORDER BY GraderPrinterNo DESC.
            strQuery &= " ORDER BY " & strOrderBy

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    dtxGraderPrinters = New clsDtxGraderPrinters()
                    sdaAdapter.Fill(dtxGraderPrinters)
                End Using
            End Using

            GetDataTableSort = dtxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Table-returning form of the LIKE search: String parameters become LIKE patterns, all other
    ''' values become = comparisons, and every matching row is kept instead of only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxGraderPrinters.clsDtxGraderPrinters
        Try
            Dim dtxGraderPrinters As clsDtxGraderPrinters
            Dim strQuery As String
            Dim aspParam As SqlClient.SqlParameter

            Dim _strlWhereClauses As New List(Of String)

            strQuery = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' A String value of '%' matches any non-null value in that column. A NULL column
                ' never satisfies LIKE, so such rows drop out whenever the column is filtered.
                If TypeOf aspParam.Value Is String Then
                    _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & aspParam.ParameterName)
                Else
                    _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If _strlWhereClauses.Count > 0 Then
                strQuery &= " WHERE " & Join(_strlWhereClauses.ToArray, " AND ")
            End If

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    dtxGraderPrinters = New clsDtxGraderPrinters()
                    sdaAdapter.Fill(dtxGraderPrinters)
                End Using
            End Using

            GetDataTableLike = dtxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE/= filter of GetDataTableLike with the checked ORDER BY of the sort
    ''' methods.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxGraderPrinters.clsDtxGraderPrinters
        Try
            ' The same pattern as in the other sort methods. Because of \s* and IgnoreCase,
            ' spacing around commas and the case of ASC/DESC do not matter, so 'leftbayno
            ' asc,RightBayNo' passes.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*(?:,\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            End If

            Dim dtxGraderPrinters As clsDtxGraderPrinters
            Dim strQuery As String
            Dim aspParam As SqlClient.SqlParameter

            Dim _strlWhereClauses As New List(Of String)

            strQuery = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]"

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                If TypeOf aspParam.Value Is String Then
                    _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & aspParam.ParameterName)
                Else
                    _strlWhereClauses.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If _strlWhereClauses.Count > 0 Then
                strQuery &= " WHERE " & Join(_strlWhereClauses.ToArray, " AND ")
            End If

            ' Appended after the WHERE clause, or directly after FROM when no parameters were
            ' passed.
            strQuery &= " ORDER BY " & strOrderBy

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                sccCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    dtxGraderPrinters = New clsDtxGraderPrinters()
                    sdaAdapter.Fill(dtxGraderPrinters)
                End Using
            End Using

            GetDataTableLikeSort = dtxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows whose GraderPrinterID equals the id, as a table that is empty when none
    ''' match. Unlike the GetDataRow overload taking the same id, the caller gets the table itself
    ''' and owns it.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intGraderPrinterID As Integer) As clsDbxGraderPrinters.clsDtxGraderPrinters
        Try
            Dim dtxGraderPrinters As clsDtxGraderPrinters
            Dim strQuery As String = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]" _
                & " WHERE [GraderPrinterID] = @GraderPrinterID"

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                sccCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    dtxGraderPrinters = New clsDtxGraderPrinters()
                    sdaAdapter.Fill(dtxGraderPrinters)
                End Using
            End Using

            GetDataTable = dtxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters by GraderPrinterID and sorts the result with the checked sort text; the sort only
    ''' orders rows that share that id.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intGraderPrinterID As Integer) As clsDbxGraderPrinters.clsDtxGraderPrinters
        Try
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*(?:,\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
            End If

            Dim dtxGraderPrinters As clsDtxGraderPrinters
            ' WHERE and ORDER BY sit in this fixed order in a single literal, while the id value
            ' still travels separately as the @GraderPrinterID parameter.
            Dim strQuery As String = "" _
                & "SELECT " _
                & "[GraderPrinterID], " _
                & "[GraderPrinterNo], " _
                & "[GraderPrinterIPAddress], " _
                & "[LeftBayNo], " _
                & "[LeftBayProductCode], " _
                & "[LeftBayFieldID], " _
                & "[LeftBayGrowerID], " _
                & "[LeftBayVendorID], " _
                & "[LeftBayLotNo], " _
                & "[LeftBayLabelName], " _
                & "[RightBayNo], " _
                & "[RightBayProductCode], " _
                & "[RightBayFieldID], " _
                & "[RightBayGrowerID], " _
                & "[RightBayVendorID], " _
                & "[RightBayLotNo], " _
                & "[RightBayLabelName], " _
                & "[IsActive] " _
                & "FROM [xGraderPrinters]" _
                & " WHERE [GraderPrinterID] = @GraderPrinterID" _
                & " ORDER BY " & strOrderBy

            Using sccCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                ' The id is the only parameter on this command; the sort text has already been
                ' checked and is part of the query text.
                sccCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sccCommand)
                    dtxGraderPrinters = New clsDtxGraderPrinters()
                    sdaAdapter.Fill(dtxGraderPrinters)
                End Using
            End Using

            GetDataTableSort = dtxGraderPrinters

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
