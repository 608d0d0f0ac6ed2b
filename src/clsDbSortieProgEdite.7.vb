' Reads the SortieProgEdite table through ADO.NET. Each query method builds one SELECT of the same
' 21 columns (Numero and Nom_article1 to Nom_article20), runs it through a SqlDataAdapter, and
' returns a typed DataSet, a typed DataTable or a single typed row. Filters come either from one
' Numero value or from caller-built SqlParameters whose names, without the '@', become column
' names; the Like variants compare string values with LIKE. Any caller-supplied sort text goes
' through ValidateOrderBy before it is spliced into the SQL, so a bad sort fails before Fill runs.
' The methods share no state, and every failure except a thread abort reaches the caller as an
' ApplicationException that carries the original error as its InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbSortieProgEdite

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As _
        SqlConnection, ByVal intNumero As Integer) As clsDsSortieProgEdite

        ' ValidateOrderBy is called while the SELECT string is being built, which happens inside
        ' this Try. An invalid strOrderBy therefore reaches the caller wrapped in the
        ' ApplicationException below, not as a bare ArgumentException.
        Try
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            Dim strSelect As String = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite] WHERE [Numero] = @Numero ORDER BY " & ValidateOrderBy(strOrderBy)

            '-----------------------------------------
            ' Initialize the SqlCommand and Connection
            '-----------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' AddWithValue infers SqlDbType.Int from the Integer argument, and the value
                ' travels as a parameter, never as SQL text.
                scCommand.Parameters.AddWithValue("@Numero", intNumero)
                '-------------------------------
                ' Fill the DataSet with records.
                '-------------------------------
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataSet.
                    '----------------------------
                    Dim dsDataSet As New clsDsSortieProgEdite()
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but it leaves an already open connection open. The rows go into the
                    ' DataSet's table named SortieProgEdite, which Fill creates if the DataSet
                    ' lacks one. When no row matches, that table is left empty and no error is
                    ' raised.
                    sdaAdapter.Fill(dsDataSet, "SortieProgEdite")
                    ' Returning from inside the Using blocks still disposes the adapter and the
                    ' command, but not the DataSet, which passes to the caller.
                    Return dsDataSet
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unwrapped, so it keeps its type instead of being turned
            ' into an ApplicationException.
            Throw
        Catch ex2 As Exception
            ' Every other failure is wrapped with a method prefix and the original message: SQL
            ' errors, connection errors and the ORDER BY check alike. The original exception stays
            ' reachable through InnerException, with its error details and stack.
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query as GetDataSetSort without the ORDER BY, so rows come back in whatever
    ''' order the server returns them. It fills a new clsDsSortieProgEdite with every row whose
    ''' Numero equals intNumero, which may be none, one or several.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal intNumero As Integer _
        ) As clsDsSortieProgEdite

        Try
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            Dim strSelect As String = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite] WHERE [Numero] = @Numero"

            '-----------------------------------------
            ' Initialize the SqlCommand and Connection
            '-----------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' Because Numero is bound as a parameter, an intNumero of 0 or a negative number
                ' is sent unchanged and matches whatever rows carry that value.
                scCommand.Parameters.AddWithValue("@Numero", intNumero)
                '-------------------------------
                ' Fill the DataSet with records.
                '-------------------------------
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataSet.
                    '----------------------------
                    Dim dsDataSet As New clsDsSortieProgEdite()
                    ' Zero matching rows gives an empty SortieProgEdite table, not Nothing, so
                    ' callers test the row count rather than the returned reference.
                    sdaAdapter.Fill(dsDataSet, "SortieProgEdite")
                    Return dsDataSet
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try
    End Function

    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) _
        As clsDsSortieProgEdite

        Try
            '-------------------------------------------------------------------
            ' Compile the portion of the SQL WHERE clasue using parameters.
            '-------------------------------------------------------------------
            Dim asWhere As New System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            strSelect = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"
            ' Conditions are built in the order the parameters arrive, and the WHERE clause keeps
            ' that order.
            For Each spParam In aspParams
                ' The name must start with '@' because it serves both as the SQL placeholder and,
                ' once trimmed, as the column name. The ApplicationException raised here is caught
                ' below and wrapped a second time, so its text appears after the method prefix.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim('@'c) strips '@' from both ends, so '@Nom_article4' gives [Nom_article4] =
                ' @Nom_article4. The bracketed name must match a real column, or the server
                ' rejects the query when Fill runs.
                asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            '----------------------------------------------------
            ' Add the WHERE clause to the SQL SELECT statement.
            '----------------------------------------------------
            If (asWhere.Count > 0) Then
                ' Join from Microsoft.VisualBasic glues the conditions with AND. Parameters
                ' @Numero and @Nom_article2 produce WHERE [Numero] = @Numero AND [Nom_article2] =
                ' @Nom_article2, so a row must satisfy every condition.
                strSelect &= " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            '-----------------------------------------
            ' Initialize the SqlCommand and Connection
            '-----------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' The caller's own SqlParameter objects are added, so their values and types are
                ' sent exactly as built. ADO.NET lets a SqlParameter belong to only one parameter
                ' collection at a time, so objects already attached to another command make
                ' AddRange throw.
                scCommand.Parameters.AddRange(aspParams)
                '-------------------------------
                ' Fill the DataSet with records.
                '-------------------------------
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataSet.
                    '----------------------------
                    Dim dsDataSet As New clsDsSortieProgEdite()
                    ' Fill opens and closes a closed connection itself, and on an open connection
                    ' it runs without closing it.
                    sdaAdapter.Fill(dsDataSet, "SortieProgEdite")
                    Return dsDataSet
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    ''' <summary>
    ''' Works like GetRecord with parameters, except that a parameter whose Value is a String is
    ''' compared with LIKE. The caller puts wildcards into the value itself, and characters such as
    ''' %, _ and [ in a string value act as pattern characters, not literals.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) _
        As clsDsSortieProgEdite

        Try
            '-------------------------------------------------------------------
            ' Compile the portion of the SQL WHERE clasue using parameters.
            '-------------------------------------------------------------------
            Dim asWhere As New System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            strSelect = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The operator depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. Nothing, DBNull and every non-string value take the equality branch.
                If TypeOf (spParam.Value) Is String Then
                    ' Example: @Nom_article1 with Value 'ABC%' gives [Nom_article1] LIKE
                    ' @Nom_article1, which matches each row whose Nom_article1 starts with ABC.
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, dates and other non-string values use equality. A DBNull value
                    ' compared with = matches no row under SQL Server's default ANSI null
                    ' handling.
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            '----------------------------------------------------
            ' Add the WHERE clause to the SQL SELECT statement.
            '----------------------------------------------------
            If (asWhere.Count > 0) Then
                ' Mixed parameters keep their own operators inside one AND chain, for example
                ' WHERE [Numero] = @Numero AND [Nom_article2] LIKE @Nom_article2.
                strSelect &= " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            '-----------------------------------------
            ' Initialize the SqlCommand and Connection
            '-----------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' Parameters are bound only after the SQL text is finished. Each placeholder in
                ' the text was built from the same ParameterName, so every placeholder has a
                ' matching parameter.
                scCommand.Parameters.AddRange(aspParams)
                '-------------------------------
                ' Fill the DataSet with records.
                '-------------------------------
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataSet.
                    '----------------------------
                    Dim dsDataSet As New clsDsSortieProgEdite()
                    sdaAdapter.Fill(dsDataSet, "SortieProgEdite")
                    Return dsDataSet
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty. With no WHERE
    ''' and no ORDER BY, the server decides which row comes first, so the result is not a particular
    ''' row. The command is enlisted in stTransaction, which must be the connection's pending
    ''' transaction if one exists; pass Nothing only when none is active.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDrSortieProgEdite

        Try
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            Dim strSelect As String = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

            '-----------------------------------------
            ' Initialize the SqlCommand and Connection
            '-----------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Using dtTable As New clsDtSortieProgEdite()
                        ' Fill loads every row the SELECT returns into the typed table, and only
                        ' row 0 is handed back below.
                        sdaAdapter.Fill(dtTable)
                        ' An empty result returns Nothing rather than throwing, so callers must
                        ' test for Nothing before using the row.
                        If (dtTable.Rows.Count > 0) Then
                            ' The cast relies on the typed table creating clsDrSortieProgEdite
                            ' rows; any other row type throws InvalidCastException, which the
                            ' catch wraps. Assigning to the function name sets the return value,
                            ' which is handed back once the Using blocks end.
                            GetDataRow = CType(dtTable.Rows(0), clsDrSortieProgEdite)
                        Else
                            GetDataRow = Nothing
                        End If
                    End Using
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try
    End Function

    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As _
        SqlParameter()) As clsDrSortieProgEdite

        Try
            Dim strSelect As String

            '-------------------------------------------------------------------
            ' Compile the portion of the SQL WHERE clasue using parameters.
            '-------------------------------------------------------------------
            Dim asWhere As New System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            strSelect = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            '----------------------------------------------------
            ' Add the WHERE clause to the SQL SELECT statement.
            '----------------------------------------------------
            If (asWhere.Count > 0) Then
                strSelect &= " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            '------------------------------------------------------------
            ' Initialize the SqlCommand and Adapter
            '------------------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                ' The parameters and the transaction both attach to this command, so the filter
                ' runs inside stTransaction and sees rows that transaction has written but not yet
                ' committed.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Using dtTable As New clsDtSortieProgEdite()
                        sdaAdapter.Fill(dtTable)
                        If (dtTable.Rows.Count > 0) Then
                            GetDataRow = CType(dtTable.Rows(0), clsDrSortieProgEdite)
                        Else
                            GetDataRow = Nothing
                        End If
                    End Using
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    ''' <summary>
    ''' Single-row form of GetRecordLike: string values are matched with LIKE and others with =,
    ''' inside stTransaction, and the first matching row or Nothing comes back. A pattern of '%'
    ''' matches every row whose value in that column is not NULL, so the returned row is then an
    ''' arbitrary one.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As _
        SqlParameter()) As clsDrSortieProgEdite

        Try
            Dim strSelect As String

            '-------------------------------------------------------------------
            ' Compile the portion of the SQL WHERE clasue using parameters.
            '-------------------------------------------------------------------
            Dim asWhere As New System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            strSelect = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' As in the other Like methods, the operator is picked per parameter from the type
                ' of its Value at call time.
                If TypeOf (spParam.Value) Is String Then
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            '----------------------------------------------------
            ' Add the WHERE clause to the SQL SELECT statement.
            '----------------------------------------------------
            If (asWhere.Count > 0) Then
                strSelect &= " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            '------------------------------------------------------------
            ' Initialize the SqlCommand and Adapter
            '------------------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Using dtTable As New clsDtSortieProgEdite()
                        sdaAdapter.Fill(dtTable)
                        If (dtTable.Rows.Count > 0) Then
                            ' This is the first row in the order the server sent; Nothing is
                            ' returned below when the filter matched nothing.
                            GetDataRowLike = CType(dtTable.Rows(0), clsDrSortieProgEdite)
                        Else
                            GetDataRowLike = Nothing
                        End If
                    End Using
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    ''' <summary>
    ''' Looks up rows by Numero inside stTransaction and returns the first one, or Nothing when no
    ''' row has that Numero. If several rows share the Numero, the extra rows are loaded but
    ''' dropped.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intNumero As Integer) As clsDrSortieProgEdite

        Try
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            Dim strSelect As String = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite] WHERE [Numero] = @Numero"

            '------------------------------------------------------------
            ' Initialize the SqlCommand and Adapter
            '------------------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                ' Numero is bound as an Int parameter here too, so intNumero is never placed into
                ' the SQL text.
                scCommand.Parameters.AddWithValue("@Numero", intNumero)
                '---------------------------------
                ' Fill the DataTable with records.
                '---------------------------------
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Using dtTable As New clsDtSortieProgEdite()
                        sdaAdapter.Fill(dtTable)
                        If (dtTable.Rows.Count > 0) Then
                            ' Example: if two rows carry Numero 7, an intNumero of 7 returns
                            ' whichever of them the server sent first.
                            GetDataRow = CType(dtTable.Rows(0), clsDrSortieProgEdite)
                        Else
                            GetDataRow = Nothing
                        End If
                    End Using
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row of SortieProgEdite, unfiltered and unsorted, in a new clsDtSortieProgEdite
    ''' read inside stTransaction. An empty table yields an empty typed table, never Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As _
        SqlTransaction) As clsDtSortieProgEdite

        Try
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            Dim strSelect As String = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

            '-----------------------------------------
            ' Initialize the SqlCommand and Connection
            '-----------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Dim dtTable As New clsDtSortieProgEdite()
                    ' Fill only appends rows, and the table is new, so it holds exactly the rows
                    ' of this query.
                    sdaAdapter.Fill(dtTable)
                    ' Unlike in the GetDataRow methods, the table is not in a Using block, because
                    ' ownership passes to the caller.
                    Return dtTable
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    ''' <summary>
    ''' Same as GetDataTable, but sorted. ValidateOrderBy checks strOrderBy while the SELECT is
    ''' built, so an unknown column or extra text such as a semicolon throws before the command
    ''' exists. That error reaches the caller wrapped in an ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As _
        SqlTransaction) As clsDtSortieProgEdite

        Try
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            Dim strSelect As String = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite] ORDER BY " & ValidateOrderBy(strOrderBy)

            '-----------------------------------------
            ' Initialize the SqlCommand and Connection
            '-----------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Dim dtTable As New clsDtSortieProgEdite()
                    ' With ORDER BY present, rows land in the typed table in the requested order.
                    ' For example, Numero ASC, Nom_article2 DESC sorts by Numero first and breaks
                    ' ties by Nom_article2 descending.
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter()) As clsDtSortieProgEdite

        Try
            Dim strSelect As String

            '-------------------------------------------------------------------
            ' Compile the portion of the SQL WHERE clasue using parameters.
            '-------------------------------------------------------------------
            Dim asWhere As New System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            strSelect = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"
            ' Each name is checked as its condition is built, so a bad name anywhere in the array
            ' aborts the call before any SQL is sent.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            '----------------------------------------------------
            ' Add the WHERE clause to the SQL SELECT statement.
            '----------------------------------------------------
            If (asWhere.Count > 0) Then
                strSelect &= " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            '------------------------------------------------------------
            ' Initialize the SqlCommand and Adapter
            '------------------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Dim dtTable As New clsDtSortieProgEdite()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    ''' <summary>
    ''' Filtered and sorted form of GetDataTable. The WHERE built from aspParams comes first and the
    ''' validated ORDER BY is appended after it, matching the clause order SQL requires. strOrderBy
    ''' is the first argument because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter()) As clsDtSortieProgEdite

        Try
            Dim strSelect As String

            '-------------------------------------------------------------------
            ' Compile the portion of the SQL WHERE clasue using parameters.
            '-------------------------------------------------------------------
            Dim asWhere As New System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            strSelect = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            '----------------------------------------------------
            ' Add the WHERE clause to the SQL SELECT statement.
            '----------------------------------------------------
            If (asWhere.Count > 0) Then
                ' The WHERE is attached only when at least one parameter was given. The SQL
                ' therefore becomes either SELECT ... ORDER BY x or SELECT ... WHERE ... ORDER BY
                ' x, and both are valid.
                strSelect &= " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            ' The sort is validated only after the parameter names were checked, so a call with
            ' both a bad name and a bad sort reports the bad name.
            strSelect &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            '------------------------------------------------------------
            ' Initialize the SqlCommand and Adapter
            '------------------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Dim dtTable As New clsDtSortieProgEdite()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter()) As clsDtSortieProgEdite

        Try
            Dim strSelect As String

            '-------------------------------------------------------------------
            ' Compile the portion of the SQL WHERE clasue using parameters.
            '-------------------------------------------------------------------
            Dim asWhere As New System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            strSelect = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A string Value always selects LIKE. A caller wanting an exact string match must
                ' escape %, _ and [ in the value, or use GetDataTable instead.
                If TypeOf (spParam.Value) Is String Then
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            '----------------------------------------------------
            ' Add the WHERE clause to the SQL SELECT statement.
            '----------------------------------------------------
            If (asWhere.Count > 0) Then
                strSelect &= " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            '------------------------------------------------------------
            ' Initialize the SqlCommand and Adapter
            '------------------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Dim dtTable As New clsDtSortieProgEdite()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams As SqlParameter()) As clsDtSortieProgEdite

        Try
            Dim strSelect As String

            '-------------------------------------------------------------------
            ' Compile the portion of the SQL WHERE clasue using parameters.
            '-------------------------------------------------------------------
            Dim asWhere As New System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            '-----------------------------------
            ' Initialize the SQL SELECT string.
            '-----------------------------------
            strSelect = _
                "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " & _
                        "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], " & _
                        "[Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            '----------------------------------------------------
            ' Add the WHERE clause to the SQL SELECT statement.
            '----------------------------------------------------
            If (asWhere.Count > 0) Then
                strSelect &= " WHERE " & Join(asWhere.ToArray(), " AND ")
            End If

            ' Once validated, strOrderBy goes into the SQL exactly as the caller wrote it,
            ' including its brackets, spacing and letter case.
            strSelect &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            '------------------------------------------------------------
            ' Initialize the SqlCommand and Adapter
            '------------------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '----------------------------
                    ' Initialize the DataTable.
                    '----------------------------
                    Dim dtTable As New clsDtSortieProgEdite()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException( _
                "clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & _
                ex2.Message, ex2)
        End Try

    End Function

    '----------------------------------------------------------------------
    ' Allow only the table's columns, optionally bracketed and followed by
    ' ASC or DESC, separated by commas, in an ORDER BY clause.
    '----------------------------------------------------------------------
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' Each item is one column with optional spaces around it: Numero, or Nom_article followed
        ' by 1 to 20. The column may be bracketed and may be followed by ASC or DESC after at
        ' least one space. The number alternation rejects Nom_article0 and Nom_article21, because
        ' after the digits only a bracket, a space, a comma or the end may follow.
        Const strItem As String = "\s*\[?(Numero|Nom_article([1-9]|1[0-9]|20))\]?(\s+(ASC|DESC))?\s*"
        ' The whole string must match from ^ to $, with items separated by commas, and IgnoreCase
        ' also accepts forms such as numero or desc. Example: '[Numero] DESC, Nom_article12'
        ' passes, while 'Numero; Nom_article1', 'Numero,' and an empty string fail. Nothing is
        ' tested first, so Regex.IsMatch never receives Nothing.
        If strOrderBy Is Nothing OrElse _
            Not Regex.IsMatch(strOrderBy, "^" & strItem & "(," & strItem & ")*$", RegexOptions.IgnoreCase) Then
            ' ArgumentException signals a bad sort. Every caller invokes this method inside its
            ' Try, so the exception surfaces as the InnerException of an ApplicationException.
            Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The input is returned unchanged rather than rebuilt, so the ORDER BY text that is
        ' emitted is exactly the text that passed the check.
        Return strOrderBy
    End Function
End Class
