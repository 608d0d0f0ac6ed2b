' Reads rows of the SortieProgEdite table into typed tables (clsDtSortieProgEdite) or typed data
' sets (clsDsSortieProgEdite), either all rows or rows filtered and sorted as the caller asks.
' Each method builds one SELECT of Numero and the twenty Nom_article columns. It may add a WHERE
' clause, built from caller parameters or from a single Numero value, and an ORDER BY from caller
' text. It then runs the query through a SqlDataAdapter on the caller's connection and returns the
' filled object. Filter parameters name their own columns, and the Like variants compare string
' values with LIKE instead of "=". Every failure except a thread abort reaches the caller as an
' ApplicationException that wraps the original error.
Option Explicit On
Option Strict On


Partial Friend NotInheritable Class clsDbSortieProgEdite

#Region " Read functions "

#Region "   Get Data Table "

    ''' <summary>
    ''' Returns every row of the table with no filter and no ORDER BY, so row order is whatever the
    ''' server yields. The connection stays the caller's. Fill opens it if it is closed and closes
    ''' it again afterwards, leaves an already open connection open, and the method never disposes
    ''' it.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDtSortieProgEdite
        ' The result starts as Nothing. Any failure ends in a throw rather than a return, so a
        ' caller never receives a partly filled table.
        GetDataTable = Nothing
        Try
            ' The same column list is repeated in every method of this file, so adding or renaming
            ' a column means editing each copy the same way.
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            ' The Using blocks dispose only the command and the adapter. The connection passed in
            ' is not touched by them.
            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataTable = New clsDtSortieProgEdite()
                    ' Fill sends the SELECT and loads each returned row into the new table. A
                    ' connection that is Nothing makes Fill throw, and that error is wrapped below
                    ' like any other.
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not dressed up as a data error like
            ' everything caught below.
            Throw
        Catch Excep As System.Exception
            ' Every other error becomes an ApplicationException. Its message is the fixed prefix
            ' followed by the original message, and the original exception is kept as
            ' InnerException for the full detail.
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Same query as the unfiltered read, with the caller's sort text added as the ORDER BY clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDtSortieProgEdite
        GetDataTableSort = Nothing
        Try
            ' The sort text is pasted straight into the SQL, so it is first limited to column
            ' names, each optionally followed by ASC or DESC and separated by commas. "[Numero]
            ' DESC, Nom_article2" passes; text with a quote, semicolon, dash, parenthesis or other
            ' word is refused. Empty text has no column, and Nothing makes IsMatch throw. In every case
            ' the error is caught below and rewrapped, so the caller gets an ApplicationException
            ' whose InnerException holds the reason.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            ' The checked sort text is appended as is. "Nom_article2 DESC" gives "... FROM
            ' [SortieProgEdite] ORDER BY Nom_article2 DESC".
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite] " + _
                "ORDER BY " & strOrderBy

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataTableSort = New clsDtSortieProgEdite()
                    ' A sort column that passes the pattern but does not exist fails here on the
                    ' server, and that error is wrapped below.
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Filters by equality on any columns the caller names through parameters. Calling it with no
    ''' parameters gives an empty array, the loop adds nothing, and every row comes back.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
                                    As clsDtSortieProgEdite
        GetDataTable = Nothing
        Try
            ' Holds one condition per parameter, in the order the parameters were passed.
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            ' The column to filter is taken from each parameter's name, so each parameter name
            ' must be "@" followed by an existing column name.
            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without a leading "@" is refused before any SQL runs. Because the throw
                ' sits inside the Try, the caller gets it wrapped. For "Numero", the outer message
                ' is the prefix followed by "Parameter name missing leading '@'. Parameter:
                ' Numero".
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' Trim strips "@" from both ends of the name to get the bracketed column.
                ' "@Nom_article5" becomes "[Nom_article5] = @Nom_article5", and the value itself
                ' stays in the parameter rather than in the SQL text.
                lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & prmParam.ParameterName)
            Next
            ' WHERE is added only when there is at least one condition, because "WHERE" followed
            ' by nothing would be invalid SQL.
            If lstWhere.Count > 0 Then
                ' Conditions are joined with AND, so a row must meet all of them. Parameters
                ' @Numero and @Nom_article1 give "WHERE [Numero] = @Numero AND [Nom_article1] =
                ' @Nom_article1".
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' The very parameter objects whose names went into the SQL are attached here, so
                ' each placeholder has a value. A SqlParameter can belong to only one parameter
                ' collection at a time, which matters if a caller passes the same objects to a
                ' second call.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataTable = New clsDtSortieProgEdite()
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter from the parameters, then the caller's sort order. With no parameters it
    ''' sorts the whole table.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
                                        As clsDtSortieProgEdite
        GetDataTableSort = Nothing
        Try
            ' The sort text gets the same column-name pattern check as the first sorted read,
            ' before any SQL is built. A rejected text is wrapped by the catch below.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' Builds the condition exactly as in the unsorted filter: "@X" gives "[X] = @X".
                lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & prmParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' ORDER BY is appended only after the optional WHERE, because SQL requires the sort
            ' clause to follow the filter.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' Parameters are attached before Fill runs the command, so the placeholders in the
                ' WHERE clause are bound.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataTableSort = New clsDtSortieProgEdite()
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Same as the equality filter, except that string values are matched with LIKE. Their "%" and
    ''' "_" characters then act as wildcards.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
                                        As clsDtSortieProgEdite
        GetDataTableLike = Nothing
        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            ' The "@" check and the column-from-name rule are the same as in the equality filter.
            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' The choice depends on the value's runtime type. A value of Nothing or
                ' DBNull.Value is not a String, so it falls to "=". Under SQL's usual null rules,
                ' "=" against a null matches no rows.
                If TypeOf prmParam.Value Is String Then
                    ' A value "%vis%" on "@Nom_article1" gives "[Nom_article1] LIKE @Nom_article1"
                    ' and matches any name containing "vis". A string with no wildcard works as a
                    ' plain comparison.
                    lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] LIKE " & prmParam.ParameterName)
                Else
                    ' Numbers, dates and other non-string values keep exact equality, for example
                    ' "@Numero" set to 7 gives "[Numero] = @Numero".
                    lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & prmParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' All parameters are bound whether their condition uses LIKE or "=". The operator
                ' changes only the SQL text.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataTableLike = New clsDtSortieProgEdite()
                    sdaAdapter.Fill(GetDataTableLike)
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' LIKE-or-equality filter as in the unsorted version, followed by the caller's sort order.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                                ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
                                            As clsDtSortieProgEdite
        GetDataTableLikeSort = Nothing
        Try
            ' The sort text is checked against the same pattern before anything else, so a bad
            ' sort fails even when the filter parameters are valid.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' String values get LIKE and all other values get "=", exactly as in the unsorted
                ' LIKE read.
                If TypeOf prmParam.Value Is String Then
                    lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & prmParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' ORDER BY goes after the WHERE clause. "Numero DESC" with one string filter gives
            ' "... WHERE [Nom_article2] LIKE @Nom_article2 ORDER BY Numero DESC".
            strSQL &= " ORDER BY " & strOrderBy

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataTableLikeSort = New clsDtSortieProgEdite()
                    sdaAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows whose Numero equals the given value. This overload differs from the
    ''' unfiltered one only by its Integer argument.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                        ByVal intNumero As Integer) _
                                    As clsDtSortieProgEdite
        GetDataTable = Nothing
        Try
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite] " + _
                "WHERE [Numero] = @Numero"

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Integer argument, so @Numero is sent
                ' as an int. The SQL text holds only the placeholder.
                scCmd.Parameters.AddWithValue("@Numero", intNumero)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataTable = New clsDtSortieProgEdite()
                    ' If no row matches, Fill leaves the new table empty and it is still returned,
                    ' not Nothing.
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Numero filter combined with the caller's sort order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                            ByVal intNumero As Integer) _
                                        As clsDtSortieProgEdite
        GetDataTableSort = Nothing
        Try
            ' Same pattern check as the other sorted reads, applied before the SQL is built.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            ' The fixed WHERE comes before ORDER BY in one string. The trailing space after
            ' "@Numero" keeps the two clauses apart.
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite] " + _
                "WHERE [Numero] = @Numero " + _
                "ORDER BY " & strOrderBy

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' The placeholder is bound before Fill runs, exactly as in the unsorted Numero
                ' read.
                scCmd.Parameters.AddWithValue("@Numero", intNumero)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataTableSort = New clsDtSortieProgEdite()
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

#End Region


#Region "   Get Data Set "

    ''' <summary>
    ''' Same unfiltered query as the first table read, but the rows are loaded into a data set.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDsSortieProgEdite
        GetDataSet = Nothing
        Try
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    ' The result starts as Nothing, so a failure ends in a throw and never in a
                    ' partly filled set.
                    GetDataSet = New clsDsSortieProgEdite()
                    ' With a table name, Fill puts the rows into the set's table called
                    ' "SortieProgEdite". If the set has no table of that name, Fill creates one.
                    sdaAdapter.Fill(GetDataSet, "SortieProgEdite")
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            ' Wrapped the same way as the table reads, with the original error kept as
            ' InnerException.
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Whole table into a data set, ordered by the caller's sort text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As System.Data.SqlClient.SqlConnection) _
                                        As clsDsSortieProgEdite
        GetDataSetSort = Nothing
        Try
            ' The sort text gets the same pattern check as the table reads. A rejected text is
            ' wrapped below.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite] " + _
                "ORDER BY " & strOrderBy

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataSetSort = New clsDsSortieProgEdite()
                    ' Rows arrive in ORDER BY order in the "SortieProgEdite" table of the new set.
                    sdaAdapter.Fill(GetDataSetSort, "SortieProgEdite")
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter from parameters, loaded into a data set. With no parameters, every row is
    ''' loaded.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
                                  As clsDsSortieProgEdite
        GetDataSet = Nothing
        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            ' Each parameter must be named "@" plus a column. The name is checked and then turned
            ' into "[Column] = @Column".
            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & prmParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                ' Conditions are joined with AND only when at least one exists, as in the table
                ' variant.
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' The same parameter objects are bound, so their values replace the placeholders
                ' built above.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataSet = New clsDsSortieProgEdite()
                    sdaAdapter.Fill(GetDataSet, "SortieProgEdite")
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter followed by the caller's sort order, loaded into a data set.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
                                      As clsDsSortieProgEdite
        GetDataSetSort = Nothing
        Try
            ' The pattern check runs before the WHERE clause is built, so a bad sort text stops
            ' the call first.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' Condition per parameter, for example "@Numero" gives "[Numero] = @Numero".
                lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & prmParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' ORDER BY is placed after the optional WHERE.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataSetSort = New clsDsSortieProgEdite()
                    sdaAdapter.Fill(GetDataSetSort, "SortieProgEdite")
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' LIKE-for-strings filter loaded into a data set.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
                                      As clsDsSortieProgEdite
        GetDataSetLike = Nothing
        Try
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' The operator depends on the value's runtime type. Strings get LIKE with
                ' wildcards; Nothing, DBNull and non-string values get "=".
                If TypeOf prmParam.Value Is String Then
                    lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & prmParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                ' Conditions are joined with AND, so a row has to match every string pattern and
                ' every exact value together.
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataSetLike = New clsDsSortieProgEdite()
                    sdaAdapter.Fill(GetDataSetLike, "SortieProgEdite")
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' LIKE-for-strings filter plus the caller's sort order, loaded into a data set.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
                                          As clsDsSortieProgEdite
        GetDataSetLikeSort = Nothing
        Try
            ' Sort text is limited by the same pattern as the other sorted reads and checked
            ' before the SQL is built.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim lstWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite]"

            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' The same string test as the other LIKE reads. A string value such as "A%" gives
                ' "[Column] LIKE @Column".
                If TypeOf prmParam.Value Is String Then
                    lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstWhere.Add("[" & prmParam.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & prmParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' Sorting comes last, after any WHERE clause.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataSetLikeSort = New clsDsSortieProgEdite()
                    ' Rows land in the "SortieProgEdite" table of the new set, in the requested
                    ' order.
                    sdaAdapter.Fill(GetDataSetLikeSort, "SortieProgEdite")
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

    ''' <summary>
    ''' Rows whose Numero equals the given value, loaded into a data set.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                      ByVal intNumero As Integer) _
                                  As clsDsSortieProgEdite
        GetDataSet = Nothing
        Try
            Dim strSQL As String = _
                "SELECT [Numero], " + _
                "[Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " + _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], " + _
                "[Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " + _
                "[Nom_article19], [Nom_article20] " + _
                "FROM [SortieProgEdite] " + _
                "WHERE [Numero] = @Numero"


            Using scCmd As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' The Integer value is sent as an int parameter, never pasted into the SQL text.
                scCmd.Parameters.AddWithValue("@Numero", intNumero)
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCmd)
                    GetDataSet = New clsDsSortieProgEdite()
                    ' If no row matches, the set is still returned, with the "SortieProgEdite"
                    ' table present but holding no rows.
                    sdaAdapter.Fill(GetDataSet, "SortieProgEdite")
                End Using
            End Using
        Catch Excep As System.Threading.ThreadAbortException
            Throw
        Catch Excep As System.Exception
            ' Failures are wrapped like the other data set reads, with the original error kept as
            ' InnerException.
            Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Excep.Message, Excep)
        End Try
    End Function

#End Region

#End Region


End Class
