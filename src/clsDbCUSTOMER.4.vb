Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbCUSTOMER

#Region " Public functions "


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a data table containing all rows in the CUSTOMER table
    ''' with the where clause evaluated with "like". This allows for
    ''' wildcards to be used in query strings.
    ''' When aspParams contains no parameters, all records are included in
    ''' the result table.
    ''' The rows in the returned table are sorted according the the
    ''' parameter <paramref name="strOrderBy" />. This is to be a comma 
    ''' separated list of fields in the order to be sorted. Each
    ''' item in the list may have ASC (default if not specified) or 
    ''' DESC appended to indicate the sort order (ascending or
    ''' descending respectively) for that field.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order of the result table
    ''' as a comma separated string.</param>
    ''' <param name="aspParams">An array of SqlParameter objects.</param>
    ''' <returns>A clsDtCUSTOMER object containing the requested rows.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtCUSTOMER

        ' Builds a filtered, sorted query for a typed table. The filter conditions come from
        ' the parameters themselves: each parameter's name selects the column and its value's
        ' type chooses LIKE or "=". With no parameters, every row in CUSTOMER is returned,
        ' still sorted.
        Try

            'Extract the where fields into a string list and build the where string...
            Dim lstWhere As New List(Of String)
            Dim strWhere As String
            Dim sp As SqlParameter

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

            ' An empty ParamArray skips this loop entirely. A Nothing element, or Nothing
            ' passed in place of the whole array, raises a NullReferenceException, which the
            ' general Catch wraps. Two parameters with the same name produce duplicate
            ' variable declarations, which SQL Server rejects.
            For Each sp In aspParams
                ' The leading '@' is required because the same name is used both in the WHERE
                ' text and as the parameter passed to SQL Server. This throw is inside the
                ' Try, so callers receive it wrapped in a second ApplicationException with the
                ' original as InnerException.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf sp.Value Is String Then
                    ' The column name is the parameter name with '@' removed, so
                    ' "@fldCustomerName" filters [fldCustomerName]. String.Trim strips '@'
                    ' from both ends, so "@fldCustomerName@" names the same column. Only
                    ' string values use LIKE, so "%" and "_" act as wildcards, and "Sm%"
                    ' matches every value starting with "Sm".
                    lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] LIKE " & sp.ParameterName)
                Else
                    ' Values that are not strings, such as numbers, booleans and DBNull, are
                    ' compared with "=", so wildcards have no meaning for them. A DBNull value
                    ' matches no rows under SQL Server's default ANSI_NULLS setting, because
                    ' NULL = NULL is not true.
                    lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & sp.ParameterName)
                End If
            Next

            ' Conditions are joined with AND, so every added parameter can only narrow the
            ' result. With no conditions the WHERE keyword is left out entirely.
            If lstWhere.Count > 0 Then
                strWhere &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so this append has to stay after the one
            ' above. The sort is checked before the connection opens, so an invalid sort fails
            ' without a round trip to the server. The exception it raises is caught below and
            ' wrapped like any other.
            strWhere &= " ORDER BY " & OrderByChecked(strOrderBy)

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddRange(aspParams)

                    'Fill the CUSTOMER table...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        ' The result is assigned to the function name before Fill runs. If
                        ' Fill throws, the Catch replaces the return with an exception, so a
                        ' caller never receives a partly filled table.
                        GetDataTableLikeSort = New clsDtCUSTOMER
                        ' Fill finds the connection already open and leaves it open. It is
                        ' closed by the lines that follow.
                        sqldadCUSTOMER.Fill(CType(GetDataTableLikeSort, DataTable))
                    End Using
                End Using
                ' The enclosing Using also closes and disposes the connection when an
                ' exception skips this line.
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            ' A ThreadAbortException is rethrown unchanged, so outer handlers still see an
            ' abort rather than an ApplicationException.
            Throw

        Catch ex As Exception

            ' Every other failure surfaces as an ApplicationException carrying this prefix,
            ' with the original as InnerException. This covers connection errors, SQL errors,
            ' bad parameter names and invalid sorts. Code that catches SqlException directly
            ' will never see one from here.
            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a data table containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="lngfldCustomerID" />.
    ''' The number of rows that match the retrieval criteria will either
    ''' be one or none.
    ''' </summary>
    ''' <param name="lngfldCustomerID">PK ID</param>
    ''' <returns>A clsDtCUSTOMER object containing the requested rows.</returns>
    Friend Shared Function GetDataTable(ByVal lngfldCustomerID As Long) As clsDtCUSTOMER

        ' Looks up rows by fldCustomerID with an exact "=". AddWithValue infers BigInt from
        ' the Long argument. An ID with no match gives an empty table, not Nothing and not an
        ' error.
        Try

            Dim strWhere As String

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]" & _
        " WHERE [fldCustomerID] = @fldCustomerID"

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

                    'Fill the CUSTOMER table...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataTable = New clsDtCUSTOMER
                        ' The typed table is filled through its DataTable base, so the adapter
                        ' fills its existing columns rather than creating a new table.
                        sqldadCUSTOMER.Fill(CType(GetDataTable, DataTable))
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a data table containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="lngfldCustomerID" />.
    ''' The number of rows that match the retrieval criteria will either
    ''' be one or none.
    ''' The rows in the returned table are sorted according the the
    ''' parameter <paramref name="strOrderBy" />. This is to be a comma 
    ''' separated list of fields in the order to be sorted. Each
    ''' item in the list may have ASC (default if not specified) or 
    ''' DESC appended to indicate the sort order (ascending or
    ''' descending respectively) for that field.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order of the result table
    ''' as a comma separated string.</param>
    ''' <param name="lngfldCustomerID">PK ID</param>
    ''' <returns>A clsDtCUSTOMER object containing the requested rows.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngfldCustomerID As Long) As clsDtCUSTOMER

        ' strOrderBy is checked even though only rows for a single ID are requested. An
        ' invalid sort fails the whole call, even when the ID exists.
        Try

            Dim strWhere As String

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]" & _
        " WHERE [fldCustomerID] = @fldCustomerID ORDER BY " & OrderByChecked(strOrderBy)

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

                    'Fill the CUSTOMER table...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataTableSort = New clsDtCUSTOMER
                        sqldadCUSTOMER.Fill(CType(GetDataTableSort, DataTable))
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing all rows in the CUSTOMER table.
    ''' All rows are accessed and returned in the resulting data set
    ''' (table "CUSTOMER").
    ''' </summary>
    ''' <returns>An clsDsCUSTOMER object containing the requested table.</returns>
    Friend Shared Function GetDataSet() As clsDsCUSTOMER

        ' Reads the whole table with no filter and no sort, so rows arrive in whatever order
        ' SQL Server chooses. Callers that need a stable order should use GetDataSetSort.
        Try

            'Build the query string...
            Dim strWhere As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataSet = New clsDsCUSTOMER
                        ' Passing the source table name "CUSTOMER" makes the adapter fill the
                        ' dataset's table of that name. With any other name, the adapter would
                        ' create a new table alongside it.
                        sqldadCUSTOMER.Fill(GetDataSet, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing all rows in the CUSTOMER
    ''' table. All rows are access and returned in the resulting
    ''' dataset (table "CUSTOMER").
    ''' 
    ''' The rows in the returned data set are sorted according the the
    ''' parameter <paramref name="strOrderBy" />. This is to be a comma 
    ''' separated list of fields in the order to be sorted. Each
    ''' item in the list may have ASC (default if not specified) or 
    ''' DESC appended to indicate the sort order (ascending or
    ''' descending respectively) for that field.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order of the result data set
    ''' as a comma separated string.</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested table.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsCUSTOMER

        ' Reads the whole table. strOrderBy is checked while the query text is built, before
        ' any connection is made.
        Try

            'Build the query string...
            Dim strWhere As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]" & _
            " ORDER BY " & OrderByChecked(strOrderBy)

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataSetSort = New clsDsCUSTOMER
                        sqldadCUSTOMER.Fill(GetDataSetSort, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="aspParams" />.
    ''' </summary>
    ''' <param name="aspParams">Retrieval criteria. Rows matching the expression are retrieved</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested table.</returns>
    ''' -------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER

        ' Unlike the Like variants, every condition here uses "=", even for string values. A
        ' "%" or "_" in a value is therefore matched literally, not as a wildcard. With no
        ' parameters, every row is returned.
        Try

            'Extract the where fields into a string list and build the where string...
            Dim lstWhere As New List(Of String)
            Dim strWhere As String
            Dim sp As SqlParameter

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The column name is the parameter name without '@', so "@fldCustomerCode"
                ' filters [fldCustomerCode].
                lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & sp.ParameterName)
            Next

            ' With no parameters, no WHERE clause is added and the whole table is returned.
            If lstWhere.Count > 0 Then
                strWhere &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddRange(aspParams)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataSet = New clsDsCUSTOMER
                        sqldadCUSTOMER.Fill(GetDataSet, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="aspParams" />.
    ''' 
    ''' The rows in the returned data set are sorted according the the
    ''' parameter <paramref name="strOrderBy" />. This is to be a comma 
    ''' separated list of fields in the order to be sorted. Each
    ''' item in the list may have ASC (default if not specified) or 
    ''' DESC appended to indicate the sort order (ascending or
    ''' descending respectively) for that field.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order of the result data set
    ''' as a comma separated string.</param>
    ''' <param name="aspParams">Retrieval criteria. Rows matching the expression are retrieved</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested table.</returns>
    ''' -------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER

        ' Exact-match filtering, as in GetDataSet with parameters, followed by the checked
        ' sort. Both the '@' check and the sort check happen before the connection opens.
        Try

            'Extract the where fields into a string list and build the where string...
            Dim lstWhere As New List(Of String)
            Dim strWhere As String
            Dim sp As SqlParameter

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & sp.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strWhere &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' This append must come after the WHERE clause is added. Appending ORDER BY first
            ' would place WHERE after it and produce invalid SQL.
            strWhere &= " ORDER BY " & OrderByChecked(strOrderBy)

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddRange(aspParams)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataSetSort = New clsDsCUSTOMER
                        sqldadCUSTOMER.Fill(GetDataSetSort, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="aspParams" />.
    ''' The where clause is evaluated with "like". This allows for
    ''' wildcards to be used in query strings.
    ''' </summary>
    ''' <param name="aspParams">Retrieval criteria. Rows matching the expression are retrieved</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested table.</returns>
    ''' -------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER

        ' Same filtering rules as GetDataTableLikeSort, but the result goes into a dataset and
        ' is not sorted.
        Try

            'Extract the where fields into a string list and build the where string...
            Dim lstWhere As New List(Of String)
            Dim strWhere As String
            Dim sp As SqlParameter

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The LIKE or "=" choice depends on the runtime type of Value, not on
                ' SqlDbType. A number passed as a string, such as "12", is compared with LIKE.
                If TypeOf sp.Value Is String Then
                    lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] LIKE " & sp.ParameterName)
                Else
                    lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & sp.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strWhere &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddRange(aspParams)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataSetLike = New clsDsCUSTOMER
                        sqldadCUSTOMER.Fill(GetDataSetLike, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="aspParams" />.
    ''' The where clause is evaluated with "like". This allows for
    ''' wildcards to be used in query strings.
    ''' The rows in the returned data set are sorted according the the
    ''' parameter <paramref name="strOrderBy" />. This is to be a comma 
    ''' separated list of fields in the order to be sorted. Each
    ''' item in the list may have ASC (default if not specified) or 
    ''' DESC appended to indicate the sort order (ascending or
    ''' descending respectively) for that field.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order of the result data set
    ''' as a comma separated string.</param>
    ''' <param name="aspParams">Retrieval criteria. Rows matching the expression are retrieved</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested table.</returns>
    ''' -------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER

        ' LIKE filtering for string values plus the checked sort, returned in the dataset's
        ' CUSTOMER table.
        Try

            'Extract the where fields into a string list and build the where string...
            Dim lstWhere As New List(Of String)
            Dim strWhere As String
            Dim sp As SqlParameter

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Only string values get LIKE, so a wildcard can only apply to text columns
                ' passed as strings.
                If TypeOf sp.Value Is String Then
                    lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] LIKE " & sp.ParameterName)
                Else
                    lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & sp.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strWhere &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' ORDER BY goes after the optional WHERE clause. An invalid sort fails here,
            ' before any connection is opened.
            strWhere &= " ORDER BY " & OrderByChecked(strOrderBy)

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddRange(aspParams)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataSetLikeSort = New clsDsCUSTOMER
                        sqldadCUSTOMER.Fill(GetDataSetLikeSort, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="lngfldCustomerID" />.
    ''' The number of rows that match the retrieval criteria will either
    ''' be one or none.
    ''' </summary>
    ''' <param name="lngfldCustomerID">PK ID</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested table.</returns>
    Friend Shared Function GetDataSet(ByVal lngfldCustomerID As Long) As clsDsCUSTOMER

        ' Same query as GetDataTable(Long), but the result goes into the CUSTOMER table of a
        ' new dataset. When no row matches, that table is left empty.
        Try

            Dim strWhere As String

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]" & _
        " WHERE [fldCustomerID] = @fldCustomerID"

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataSet = New clsDsCUSTOMER
                        ' The source table name must stay "CUSTOMER" so the rows land in the
                        ' dataset's typed table.
                        sqldadCUSTOMER.Fill(GetDataSet, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="lngfldCustomerID" />.
    ''' The number of rows that match the retrieval criteria will either
    ''' be one or none.
    ''' The rows in the returned data set are sorted according the the
    ''' parameter <paramref name="strOrderBy" />. This is to be a comma 
    ''' separated list of fields in the order to be sorted. Each
    ''' item in the list may have ASC (default if not specified) or 
    ''' DESC appended to indicate the sort order (ascending or
    ''' descending respectively) for that field.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order of the result data set
    ''' as a comma separated string.</param>
    ''' <param name="lngfldCustomerID">PK ID</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested table.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngfldCustomerID As Long) As clsDsCUSTOMER

        ' Filters by fldCustomerID and still requires a valid strOrderBy. An invalid sort
        ' fails the call whether or not the ID exists.
        Try

            Dim strWhere As String

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]" & _
        " WHERE [fldCustomerID] = @fldCustomerID ORDER BY " & OrderByChecked(strOrderBy)

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetDataSetSort = New clsDsCUSTOMER
                        sqldadCUSTOMER.Fill(GetDataSetSort, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing the row from the CUSTOMER table
    ''' matching the given primary key <paramref name="lngfldCustomerID" />.
    ''' The number of rows that match the retrieval criteria will either
    ''' be one or none.
    ''' </summary>
    ''' <param name="lngfldCustomerID">PK ID</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested record.</returns>
    Friend Shared Function GetRecord(ByVal lngfldCustomerID As Long) As clsDsCUSTOMER

        ' Runs the same query as GetDataSet(Long) and returns the same kind of dataset.
        ' Callers see a difference only in the prefix of wrapped error messages.
        Try

            Dim strWhere As String

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]" & _
        " WHERE [fldCustomerID] = @fldCustomerID"

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetRecord = New clsDsCUSTOMER
                        ' When no row matches, the CUSTOMER table in the returned dataset is
                        ' empty. Callers must check its row count rather than test for
                        ' Nothing.
                        sqldadCUSTOMER.Fill(GetRecord, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="aspParams" />.
    ''' </summary>
    ''' <param name="aspParams">Retrieval criteria. Rows matching the expression are retrieved</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested records.</returns>
    ''' -------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER

        ' Despite the name, any number of rows can come back. Every condition uses "=", and
        ' with no parameters the whole table is returned.
        Try

            'Extract the where fields into a string list and build the where string...
            Dim lstWhere As New List(Of String)
            Dim strWhere As String
            Dim sp As SqlParameter

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Matching is exact for strings as well, so "%" and "_" are compared as
                ' literal characters.
                lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & sp.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strWhere &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddRange(aspParams)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetRecord = New clsDsCUSTOMER
                        sqldadCUSTOMER.Fill(GetRecord, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns a dataset containing rows from the CUSTOMER table
    ''' matching the given retrieval criteria <paramref name="aspParams" />.
    ''' The where clause is evaluated with "like". This allows for
    ''' wildcards to be used in query strings.
    ''' </summary>
    ''' <param name="aspParams">Retrieval criteria. Rows matching the expression are retrieved</param>
    ''' <returns>An clsDsCUSTOMER object containing the requested records.</returns>
    ''' -------------------------------------------------------------
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsCUSTOMER

        ' Despite the name, any number of rows can come back. String values are matched with
        ' LIKE and others with "=". With no parameters, every row is returned.
        Try

            'Extract the where fields into a string list and build the where string...
            Dim lstWhere As New List(Of String)
            Dim strWhere As String
            Dim sp As SqlParameter

            'Build the query string...
            strWhere = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
                "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
                "[fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"

            For Each sp In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' A string value without "%" or "_" still goes through LIKE and matches the
                ' column value as written.
                If TypeOf sp.Value Is String Then
                    lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] LIKE " & sp.ParameterName)
                Else
                    lstWhere.Add("[" & sp.ParameterName.Trim(New Char() {CType("@", Char)}) & "] = " & sp.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strWhere &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using sqlconnCUSTOMER As New SqlConnection(g_strConnectionString)
                sqlconnCUSTOMER.Open()

                'Create select command object...
                Using sqlcmdSelect As New SqlCommand(strWhere, sqlconnCUSTOMER)

                    'Add the parameters...
                    sqlcmdSelect.Parameters.AddRange(aspParams)

                    'Fill the CUSTOMER data set...
                    Using sqldadCUSTOMER As New SqlDataAdapter(sqlcmdSelect)
                        GetRecordLike = New clsDsCUSTOMER
                        sqldadCUSTOMER.Fill(GetRecordLike, "CUSTOMER")
                    End Using
                End Using
                sqlconnCUSTOMER.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function


#End Region

#Region " Private functions "

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Returns <paramref name="strOrderBy" /> unchanged when it is a comma
    ''' separated list of field names, each optionally followed by ASC or DESC.
    ''' Anything else raises an ApplicationException.
    ''' </summary>
    Private Shared Function OrderByChecked(ByVal strOrderBy As String) As String

        ' Checks syntax only. Each item must be a run of letters, digits, underscores, dots or
        ' square brackets, optionally followed by ASC or DESC in any case. "fldCustomerName
        ' desc, [fldCustomerCode]" passes. "fldCustomerName ASC DESC", "fldCustomerName;" and
        ' an empty or all-blank string fail, because each item needs at least one name
        ' character. A name that fits the pattern but is not a column still reaches SQL Server
        ' and fails there.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, _
            "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", _
            RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        End If

        ' The string is returned exactly as given, surrounding whitespace included, because
        ' callers splice it straight into the ORDER BY text. Only a string that matched the
        ' pattern above gets this far.
        Return strOrderBy

    End Function

#End Region

End Class ' clsDbCUSTOMER
