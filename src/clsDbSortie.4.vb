' Reads rows of the Sortie table, using the connection string in
' g_strConnectionStringArticleSortie, and returns them as typed ADO.NET objects: a single
' clsDrSortie row, a clsDtSortie table or a clsDsSortie dataset. Every method follows the same
' path. It builds a SELECT of Numero and Nom_article1 to Nom_article20, optionally adds a WHERE
' clause (built from SqlParameter names or from Numero) and ORDER BY text, opens its own
' connection, fills through a SqlDataAdapter and disposes everything but the returned object. No
' state is kept between calls, so the methods can be called in any order. Failures other than
' thread aborts reach the caller as an ApplicationException that wraps the original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbSortie

#Region "Methods For Retrieving Data"

    '''<summary>Returns a SINGLE instance of class "clsDrSortie" (derived from DataRow) for this table</summary>
    Friend Shared Function GetDataRow() As clsDrSortie
        ' Stays Nothing when the query returns no rows, so callers must test the result for
        ' Nothing rather than expect an empty row.
        Dim drSortie As clsDrSortie = Nothing
        Try
            ' Without WHERE or ORDER BY, the whole table is read and only the first row the server
            ' returns is kept, so this query does not fix which row that is.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"
            ' The global connection string is the only outside state read here; the connection is
            ' opened and disposed within this call, so nothing stays open afterwards.
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    Using da As New SqlDataAdapter(cm)
                        Using dtSortie As New clsDtSortie
                            ' Fill loads every row the query returns into the typed table, even
                            ' though only one of them is used.
                            da.Fill(dtSortie)
                            ' Assigning a DataRow to a clsDrSortie variable is a narrowing
                            ' conversion, so it works only when clsDtSortie creates clsDrSortie
                            ' rows; with zero rows drSortie stays Nothing.
                            If dtSortie.Rows.Count > 0 Then drSortie = dtSortie.Rows(0)
                        End Using
                    End Using
                End Using
                ' Runs only when nothing has thrown; if Fill or Open fails, the enclosing Using
                ' still closes and disposes the connection.
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            ' This handler sits before the general one, so a thread abort is rethrown as itself
            ' instead of being wrapped; swapping the two Catch blocks would change that.
            Throw
        Catch exp As Exception
            ' Any other failure (opening the connection, bad SQL, row conversion) is wrapped with
            ' the method and table name, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return drSortie
    End Function

    '''<summary>Returns a SINGLE instance of class "clsDrSortie" (derived from DataRow) for this table</summary>
    ''' <param name="aspParams">Can be one or more instances of parameters like: New SqlParameter("@ColumnName", Value)</param>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDrSortie
        ' Nothing is returned both when the table is empty and when the filters exclude every row.
        Dim drSortie As clsDrSortie = Nothing
        Try
            Dim strSQL As String
            ' Collects one predicate per parameter; they are joined with AND once all parameters
            ' have been checked.
            Dim lstWheres As New List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]" & _
                     " FROM [Sortie]"
            ' Each parameter name doubles as the column name, so "@Nom_article3" becomes
            ' "[Nom_article3] = @Nom_article3"; names must match Sortie columns apart from the @.
            For Each sp As SqlParameter In aspParams
                ' A name without a leading @ is rejected here, before any connection is opened;
                ' the general Catch below turns this into the wrapped ApplicationException.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Trim strips @ characters from both ends of the name to form the column name;
                ' only the parameter name goes into the SQL text, while the value travels
                ' separately.
                lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' An empty ParamArray leaves the list empty, so no WHERE is added and the filter
            ' covers the whole table. With @Numero and @Nom_article1 the text becomes " WHERE
            ' [Numero] = @Numero AND [Nom_article1] = @Nom_article1".
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The same SqlParameter objects named in the WHERE text supply the values. A
                    ' SqlParameter can belong to only one parameter collection, so callers should
                    ' pass new instances for each call.
                    cm.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cm)
                        Using dtSortie As New clsDtSortie
                            da.Fill(dtSortie)
                            ' Only the first matching row is kept; when several rows match, the
                            ' query does not fix which one that is.
                            If dtSortie.Rows.Count > 0 Then drSortie = dtSortie.Rows(0)
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return drSortie
    End Function

    '''<summary>Returns a SINGLE instance of class "clsDrSortie" (derived from DataRow) for this table using "SELECT ... LIKE ..." SQL (SOME values can contain the wildcard %)</summary>
    ''' <param name="aspParams">Can be one or more instances of parameters like: New SqlParameter("@ColumnName", Value)</param>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDrSortie
        ' Nothing when no row satisfies the combined LIKE and equality filters.
        Dim drSortie As clsDrSortie = Nothing
        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]" & _
                     " FROM [Sortie]"
            ' Same name-to-column mapping and @ check as GetDataRow, but the operator depends on
            ' the value's type.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The runtime type of Value picks the operator. For example, "Vis%" for
                ' @Nom_article1 gives "[Nom_article1] LIKE @Nom_article1", while 5 for @Numero, or
                ' a DBNull or Nothing value, gives "[Numero] = @Numero".
                If TypeOf (sp.Value) Is String Then
                    ' A string with no % still matches exactly through LIKE; SQL Server LIKE also
                    ' treats _ and [ ] as pattern characters, so those characters in a value act
                    ' as wildcards too.
                    lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    ' Values that are not strings keep plain equality, because LIKE is a string
                    ' pattern match.
                    lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' Predicates of both kinds are ANDed, so every condition must hold; with no parameters
            ' the table is read unfiltered.
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' Parameters are attached only after the loop has accepted every name, so a
                    ' rejected name means no command is ever built.
                    cm.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cm)
                        Using dtSortie As New clsDtSortie
                            da.Fill(dtSortie)
                            ' The first of possibly many pattern matches is returned.
                            If dtSortie.Rows.Count > 0 Then drSortie = dtSortie.Rows(0)
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return drSortie
    End Function

    '''<summary>Returns a SINGLE instance of class "clsDrSortie" (derived from DataRow) for this table</summary>
    Friend Shared Function GetDataRow(intNumero As Int32) As clsDrSortie
        Dim drSortie As clsDrSortie = Nothing
        Try
            ' Filters on Numero alone, so the result is the first row with that number, or Nothing
            ' if none exists.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero"
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' AddWithValue infers the SQL type from the Int32 argument, so the number is
                    ' sent as an int parameter and not spliced into the text.
                    cm.Parameters.AddWithValue("@Numero", intNumero)
                    Using da As New SqlDataAdapter(cm)
                        Using dtSortie As New clsDtSortie
                            da.Fill(dtSortie)
                            ' The same narrowing conversion to clsDrSortie as in the other
                            ' GetDataRow overloads applies here.
                            If dtSortie.Rows.Count > 0 Then drSortie = dtSortie.Rows(0)
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return drSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDtSortie" (derived from DataTable) for this table containing ALL records</summary>
    Friend Shared Function GetDataTable() As clsDtSortie
        ' No initializer is needed, because every path that reaches the Return has assigned it;
        ' failures leave the method through a Throw.
        Dim dtSortie As clsDtSortie
        Try
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    Using da As New SqlDataAdapter(cm)
                        ' Created inside the Using blocks but not in its own Using, because this
                        ' table is the object handed back to the caller.
                        dtSortie = New clsDtSortie
                        ' An empty Sortie table gives an empty clsDtSortie, not Nothing, unlike
                        ' the GetDataRow methods.
                        da.Fill(dtSortie)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dtSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDtSortie" (derived from DataTable) for this table containing ALL records and the table is sorted</summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtSortie
        Dim dtSortie As clsDtSortie
        Try
            ' strOrderBy is appended as SQL text exactly as passed, so it must be a valid ORDER BY
            ' list such as "[Nom_article1] DESC, [Numero]". An empty string leaves a bare ORDER
            ' BY, which the server rejects and which comes back as ApplicationException.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie] ORDER BY " & strOrderBy
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    Using da As New SqlDataAdapter(cm)
                        dtSortie = New clsDtSortie
                        ' Rows are added in the order the server sends them, so the table's row
                        ' order follows strOrderBy.
                        da.Fill(dtSortie)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dtSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDtSortie" (derived from DataTable) for this table</summary>
    ''' <param name="aspParams">Can be one or more instances of parameters like: New SqlParameter("@ColumnName", Value)</param>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtSortie
        ' Returns all rows matching every equality filter; an empty ParamArray returns the whole
        ' table.
        Dim dtSortie As clsDtSortie
        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]" & _
                     " FROM [Sortie]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Each parameter becomes an equality on the column of the same name, for example
                ' "@Numero" becomes "[Numero] = @Numero".
                lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' Join places " AND " only between predicates, so a single parameter yields " WHERE
            ' [col] = @col" with no trailing AND.
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' Without this step the @names in the WHERE text would have no values, and the
                    ' server would reject the query as having undeclared variables.
                    cm.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cm)
                        dtSortie = New clsDtSortie
                        ' A filter that matches nothing returns an empty table rather than
                        ' Nothing.
                        da.Fill(dtSortie)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dtSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDtSortie" (derived from DataTable) for this table and the table is sorted</summary>
    ''' <param name="aspParams">Can be one or more instances of parameters like: New SqlParameter("@ColumnName", Value)</param>
    Friend Shared Function GetDataTableSort(strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtSortie
        Dim dtSortie As clsDtSortie
        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]" & _
                     " FROM [Sortie]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Filters are built exactly as in GetDataTable with parameters; only ORDER BY is
                ' added afterwards.
                lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' The WHERE clause must precede ORDER BY in the statement, which is why sorting is
            ' appended only after the filters.
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            ' With no parameters, this is just "... FROM [Sortie] ORDER BY " followed by
            ' strOrderBy.
            strSQL &= " ORDER BY " & strOrderBy

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The values bind to the @names in the WHERE clause; strOrderBy itself is not
                    ' a parameter.
                    cm.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cm)
                        dtSortie = New clsDtSortie
                        da.Fill(dtSortie)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dtSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDtSortie" (derived from DataTable) for this table using "SELECT ... LIKE ..." SQL (SOME values can contain the wildcard %)</summary>
    ''' <param name="aspParams">Can be one or more instances of parameters like: New SqlParameter("@ColumnName", Value)</param>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtSortie
        ' Returns every row that satisfies all predicates, with LIKE for string values and = for
        ' other values.
        Dim dtSortie As clsDtSortie
        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]" & _
                     " FROM [Sortie]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' For example, "%x%" for @Nom_article2 with 7 for @Numero gives " WHERE
                ' [Nom_article2] LIKE @Nom_article2 AND [Numero] = @Numero".
                If TypeOf (sp.Value) Is String Then
                    lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' Predicates keep the order in which the parameters were passed.
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    cm.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cm)
                        dtSortie = New clsDtSortie
                        ' An empty table results when no row matches any pattern combination.
                        da.Fill(dtSortie)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dtSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDtSortie" (derived from DataTable) for this table using "SELECT ... LIKE ..." SQL (SOME values can contain the wildcard %) and the table is sorted</summary>
    ''' <param name="aspParams">Can be one or more instances of parameters like: New SqlParameter("@ColumnName", Value)</param>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtSortie
        Dim dtSortie As clsDtSortie
        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]" & _
                     " FROM [Sortie]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The operator is chosen per parameter by the runtime type of its value, as in
                ' GetDataTableLike.
                If TypeOf (sp.Value) Is String Then
                    lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    lstWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            ' ORDER BY follows the WHERE clause, and the text in strOrderBy is used exactly as
            ' given.
            strSQL &= " ORDER BY " & strOrderBy

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The values bind to the @names in the WHERE clause; the pattern characters
                    ' inside them are interpreted by the server.
                    cm.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cm)
                        dtSortie = New clsDtSortie
                        da.Fill(dtSortie)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dtSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDtSortie" (derived from DataTable) for this table</summary>
    Friend Shared Function GetDataTable(intNumero As Int32) As clsDtSortie
        Dim dtSortie As clsDtSortie
        Try
            ' Numero filter with a table result: zero rows when the number is absent, otherwise
            ' every row carrying it.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero"
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The number goes in as an int parameter, so only the fixed WHERE text shapes
                    ' the query.
                    cm.Parameters.AddWithValue("@Numero", intNumero)
                    Using da As New SqlDataAdapter(cm)
                        dtSortie = New clsDtSortie
                        da.Fill(dtSortie)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dtSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDtSortie" (derived from DataTable) for this table</summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, intNumero As Int32) As clsDtSortie
        Dim dtSortie As clsDtSortie
        Try
            ' A call with a String and an Int32 binds to this overload rather than the ParamArray
            ' one, because an Int32 is not a SqlParameter. strOrderBy follows the WHERE clause as
            ' raw text.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero ORDER BY " & strOrderBy
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The same int parameter binding as the other Numero overloads.
                    cm.Parameters.AddWithValue("@Numero", intNumero)
                    Using da As New SqlDataAdapter(cm)
                        dtSortie = New clsDtSortie
                        da.Fill(dtSortie)
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dtSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDsSortie" (derived from DataSet) for this table</summary>
    Friend Shared Function GetDataSet() As clsDsSortie
        ' Filled inside the Try and returned only when no exception was thrown.
        Dim dsSortie As clsDsSortie
        Try
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    Using da As New SqlDataAdapter(cm)
                        dsSortie = New clsDsSortie
                        ' The second argument names the DataSet table to fill. If clsDsSortie
                        ' already holds a table called "Sortie", the rows go into it; otherwise
                        ' Fill creates one, so callers can read Tables("Sortie").
                        da.Fill(dsSortie, "Sortie")
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dsSortie
    End Function

    '''<summary>Returns a strongly typed instance of class "clsDsSortie" (derived from DataSet) for this table and the table is sorted</summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String) As clsDsSortie
        Dim dsSortie As clsDsSortie
        Try
            ' strOrderBy is appended as raw SQL text here too, so its validity is checked only
            ' when the server runs the query.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie] ORDER BY " & strOrderBy
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    Using da As New SqlDataAdapter(cm)
                        dsSortie = New clsDsSortie
                        ' The rows land in the "Sortie" table of the dataset in the order the
                        ' server returns them.
                        da.Fill(dsSortie, "Sortie")
                    End Using
                End Using
                cn.Close()
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & exp.Message, exp)
        End Try

        Return dsSortie
    End Function

#End Region 'Methods For Retrieving Data

End Class
