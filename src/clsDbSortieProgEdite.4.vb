' Reads the SortieProgEdite table through ADO.NET and returns its rows as the typed row, table and
' data-set classes clsDrSortieProgEdite, clsDtSortieProgEdite and clsDsSortieProgEdite. Every
' query selects the same fixed list of Numero and Nom_article1 to Nom_article20. A query may then
' add a WHERE clause, built either from SqlParameter names or from a Numero value, and an ORDER BY
' text, which IsValidOrderBy must accept first. Each call opens its own connection from
' g_strConnectionStringArticleSortie, fills through a SqlDataAdapter and disposes what it opened
' before returning, so calls share no connection or state. Failures other than thread aborts
' surface as ApplicationException with the original kept as inner exception; row methods return
' Nothing when nothing matches, and table and data-set methods return an empty container.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbSortieProgEdite

#Region "Query methods: GetDataRow"

    ''' <summary>
    ''' Returns the first row of records matching the WHERE clause of the SQL statement.
    ''' </summary>
    ''' <returns>clsDrSortieProgEdite type System.Data.DataRow object.</returns>
    Friend Shared Function GetDataRow() As clsDrSortieProgEdite
        ' The column list is written out in full in every method of this class, so adding or
        ' renaming a column means changing each statement separately.
        Dim strSQL As String
        ' Starts as Nothing, so the method returns Nothing when the query brings back no rows.
        Dim drSortieProgEdite As clsDrSortieProgEdite = Nothing

        Try
            ' There is no WHERE and no ORDER BY, so this returns the first row of the whole table
            ' in whatever order SQL Server produces. A call with no arguments binds to this
            ' overload rather than to the ParamArray one, which would build the same statement.
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            ' A fresh connection for each call; the nested Using blocks dispose the table,
            ' adapter, command and connection in reverse order, even when Open or Fill throws.
            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                ' Because the connection is opened here, Fill finds it already open and leaves it
                ' open, instead of opening and closing it by itself.
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)

                        Using dtSortieProgEdite As New clsDtSortieProgEdite()
                            ' Load the DataTable.
                            daSortieProgEdite.Fill(dtSortieProgEdite)

                            ' Get the first row.
                            If dtSortieProgEdite.Rows.Count > 0 Then
                                ' The cast relies on clsDtSortieProgEdite producing rows of type
                                ' clsDrSortieProgEdite. Only row 0 is kept, so any further
                                ' matching rows are dropped.
                                drSortieProgEdite = CType(dtSortieProgEdite.Rows(0), clsDrSortieProgEdite)
                            End If
                        End Using        ' dtSortieProgEdite Datatable

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            ' Rethrown unchanged, so a thread abort keeps its own type and is not wrapped by the
            ' general handler below.
            Throw
        Catch Ex As Exception
            ' All other failures, such as a bad connection string or an SQL error, are wrapped
            ' with the method name and the original message; the original exception stays
            ' available as InnerException.
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return drSortieProgEdite

    End Function

    ''' <summary>
    ''' Returns the first row of records matching the WHERE clause of the SQL statement.
    ''' </summary>
    ''' <param name="aspParams">Parameters for the WHERE clause of the SQL statement.</param>
    ''' <returns>clsDrSortieProgEdite type System.Data.DataRow object.</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDrSortieProgEdite
        ' Holds one condition per parameter. The conditions are joined with AND, so a row must
        ' satisfy every supplied parameter.
        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim prm As SqlParameter
        Dim drSortieProgEdite As clsDrSortieProgEdite = Nothing

        ' The parameter checks below run inside this Try, so their ApplicationException is caught
        ' by the general handler and wrapped again with the method prefix.
        Try
            lstWhere = New List(Of String)
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            ' Build the WHERE clause based on columns that will be treated as exact match.
            For Each prm In aspParams
                ' The column name is taken from the parameter name, so each name must be a column
                ' name prefixed with '@', such as '@Numero'. A name written as 'Numero' stops the
                ' call before any connection is opened.
                If (Not prm.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                End If

                ' Trim removes '@' from both ends, so '@Nom_article3' becomes the condition
                ' '[Nom_article3] = @Nom_article3'. The value itself never enters the text; it
                ' travels through the same parameter object attached to the command below.
                lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
            Next

            ' With no parameters the list stays empty and no WHERE is added, so the result is the
            ' same as the parameterless overload.
            If lstWhere.Count > 0 Then
                ' Two parameters, '@Numero' and '@Nom_article1', give ' WHERE [Numero] = @Numero
                ' AND [Nom_article1] = @Nom_article1' appended after the FROM.
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)
                    ' ADO.NET lets a SqlParameter belong to only one parameter collection at a
                    ' time. An instance that is already attached to another command makes AddRange
                    ' throw, and that error is wrapped like any other.
                    cmdSortieProgEdite.Parameters.AddRange(aspParams)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)

                        Using dtSortieProgEdite As New clsDtSortieProgEdite()
                            ' Load the DataTable.
                            daSortieProgEdite.Fill(dtSortieProgEdite)

                            ' Get the first row.
                            If dtSortieProgEdite.Rows.Count > 0 Then
                                ' When several rows match there is no ORDER BY, so which row comes
                                ' first is up to SQL Server.
                                drSortieProgEdite = CType(dtSortieProgEdite.Rows(0), clsDrSortieProgEdite)
                            End If
                        End Using        ' dtSortieProgEdite Datatable

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return drSortieProgEdite

    End Function

    ''' <summary>
    ''' Returns the first row of records matching the WHERE clause of the SQL statement.
    ''' With string columns (or columns convertible to string) treated as LIKE instead of ==.
    ''' </summary>
    ''' <param name="aspParams">Parameters for the WHERE clause of the SQL statement.</param>
    ''' <returns>clsDrSortieProgEdite type System.Data.DataRow object.</returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDrSortieProgEdite
        ' Same WHERE building as the exact-match overload, except that the comparison operator
        ' depends on each parameter's value.
        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim prm As SqlParameter
        Dim drSortieProgEdite As clsDrSortieProgEdite = Nothing

        Try
            lstWhere = New List(Of String)
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            ' Build the WHERE clause; string values are matched with LIKE, others exactly.
            For Each prm In aspParams
                If (Not prm.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                End If
                ' The choice is made on the .NET type of Value, not on the parameter's SqlDbType:
                ' a String gives LIKE, and anything else, including Nothing or DBNull.Value, gives
                ' '='.
                If (TypeOf prm.Value Is String) Then
                    ' With LIKE, SQL Server interprets % and _ inside the value. For example,
                    ' '@Nom_article1' with the value 'VIS%' matches every Nom_article1 that starts
                    ' with VIS, and a value with no wildcard is still read as a pattern.
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] LIKE " & prm.ParameterName)
                Else
                    ' Numbers, dates and other non-string values keep an exact match; for example,
                    ' an Int32 on '@Numero' gives '[Numero] = @Numero'.
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
                End If
            Next

            ' Mixed parameters are joined the same way: ' WHERE [Nom_article1] LIKE @Nom_article1
            ' AND [Numero] = @Numero'.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)
                    cmdSortieProgEdite.Parameters.AddRange(aspParams)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)

                        Using dtSortieProgEdite As New clsDtSortieProgEdite()
                            ' Load the DataTable.
                            daSortieProgEdite.Fill(dtSortieProgEdite)

                            ' Get the first row.
                            If dtSortieProgEdite.Rows.Count > 0 Then
                                ' Only the first matching row is returned, with no ORDER BY
                                ' deciding which one that is.
                                drSortieProgEdite = CType(dtSortieProgEdite.Rows(0), clsDrSortieProgEdite)
                            End If
                        End Using        ' dtSortieProgEdite Datatable

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return drSortieProgEdite

    End Function

    ''' <summary>
    ''' Looks a row up by Numero alone with a fixed WHERE text, so the parameter-name rules of the
    ''' other overloads do not apply. It returns the first matching row, or Nothing when there is
    ''' none.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal intNumero As Int32) As clsDrSortieProgEdite
        Dim strSQL As String
        Dim drSortieProgEdite As clsDrSortieProgEdite = Nothing

        Try
            ' The statement text is constant; the number reaches SQL Server only as the value of
            ' @Numero.
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite] WHERE [Numero] = @Numero"

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)
                    ' AddWithValue infers the SQL type from the Int32 argument, which gives an int
                    ' parameter.
                    cmd.Parameters.AddWithValue("@Numero", intNumero)

                    Using da As New SqlDataAdapter(cmd)

                        Using dtSortieProgEdite As New clsDtSortieProgEdite()
                            ' Load the data table.
                            da.Fill(dtSortieProgEdite)

                            ' Get the first row.
                            If dtSortieProgEdite.Rows.Count > 0 Then
                                ' This applies the same first-row rule as the other GetDataRow
                                ' overloads.
                                drSortieProgEdite = CType(dtSortieProgEdite.Rows(0), clsDrSortieProgEdite)
                            End If
                        End Using        ' dtSortieProgEdite Datatable

                    End Using        ' da SqlDataAdapter

                End Using        ' cmd SqlCommand

                cn.Close()
            End Using        ' cn SqlConnection

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return drSortieProgEdite

    End Function

#End Region

#Region "Query methods: GetDataTable"

    ''' <summary>
    ''' Returns a populated DataTable based on the SQL statement.
    ''' </summary>
    ''' <returns>clsDtSortieProgEdite type System.Data.DataTable object.</returns>
    Friend Shared Function GetDataTable() As clsDtSortieProgEdite
        Dim strSQL As String
        ' This is assigned only inside the adapter block. Any failure before that point leaves
        ' through the Catch, so the Return below never sees the variable unassigned.
        Dim dtSortieProgEdite As clsDtSortieProgEdite

        Try
            ' Whole table, with no filter and no sort.
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)
                        ' Created here but not inside a Using, because it is the return value and
                        ' the caller takes ownership of it. When no rows match, the caller gets an
                        ' empty table rather than Nothing.
                        dtSortieProgEdite = New clsDtSortieProgEdite()
                        ' Load the DataTable.
                        daSortieProgEdite.Fill(dtSortieProgEdite)

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dtSortieProgEdite

    End Function

    ''' <summary>
    ''' Returns a populated DataTable based on the SQL statement.
    ''' </summary>
    ''' <param name="strOrderBy">A comma delimited string specifying fields to sort by.</param>
    ''' <returns>clsDtSortieProgEdite type System.Data.DataTable object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtSortieProgEdite
        Dim strSQL As String
        Dim dtSortieProgEdite As clsDtSortieProgEdite

        Try
            ' Checked before any SQL is built, because strOrderBy is pasted into the statement
            ' text as it is; column names in ORDER BY cannot be sent as parameters. A Nothing
            ' value makes Regex.IsMatch throw ArgumentNullException, which the handler below
            ' wraps.
            If Not IsValidOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort specification: " & strOrderBy)
            End If

            ' For strOrderBy 'Nom_article1 DESC, Numero', the statement ends with 'FROM
            ' [SortieProgEdite] ORDER BY Nom_article1 DESC, Numero'. The check covers only the
            ' shape of the text, so an unknown column passes it and fails when the statement
            ' executes.
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite] " & _
             "ORDER BY " & strOrderBy

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)
                        ' The adapter fills this new table, and the table then goes back to the
                        ' caller unsorted on the client side; the order comes only from SQL
                        ' Server.
                        dtSortieProgEdite = New clsDtSortieProgEdite()
                        ' Load the DataTable.
                        daSortieProgEdite.Fill(dtSortieProgEdite)

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dtSortieProgEdite

    End Function

    ''' <summary>
    ''' Uses the same exact-match WHERE building as the ParamArray GetDataRow, but returns every
    ''' matching row in a new table instead of just the first.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtSortieProgEdite
        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim prm As SqlParameter
        Dim dtSortieProgEdite As clsDtSortieProgEdite

        Try
            lstWhere = New List(Of String)
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            ' Build the WHERE clause based on columns that will be treated as exact match.
            For Each prm In aspParams
                ' A missing '@' is rejected before the statement runs, and the rejection comes
                ' back wrapped with the GetDataTable prefix.
                If (Not prm.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                End If

                ' The bracketed column name and the parameter name come from the same string, so
                ' '@Numero' yields '[Numero] = @Numero'.
                lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)
                    ' The parameters attached here are the same objects whose names were written
                    ' into the WHERE text, so each placeholder has a value.
                    cmdSortieProgEdite.Parameters.AddRange(aspParams)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)
                        ' Belongs to the caller once it is returned; with no matching rows it is
                        ' an empty table.
                        dtSortieProgEdite = New clsDtSortieProgEdite()
                        ' Load the DataTable.
                        daSortieProgEdite.Fill(dtSortieProgEdite)

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dtSortieProgEdite

    End Function

    ''' <summary>
    ''' Combines the exact-match WHERE from the parameters with a validated ORDER BY. The WHERE text
    ''' is appended first, because SQL requires ORDER BY to come after it.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtSortieProgEdite
        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim prm As SqlParameter
        Dim dtSortieProgEdite As clsDtSortieProgEdite

        Try
            lstWhere = New List(Of String)
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            ' Build the WHERE clause based on columns that will be treated as exact match.
            For Each prm In aspParams
                ' Same '@' prefix rule as the other parameter-driven methods.
                If (Not prm.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                End If

                ' A value of DBNull still produces '=', which compares with NULL and matches no
                ' rows under SQL Server's default ANSI_NULLS setting.
                lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                ' The statement now reads '... FROM [SortieProgEdite] WHERE ...', and the sort is
                ' added after it.
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            ' Validated after the WHERE text is built but before anything runs, so a bad sort
            ' still stops the call before a connection is opened.
            If Not IsValidOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort specification: " & strOrderBy)
            End If

            ' Add in the sort.
            strSQL &= " ORDER BY " & strOrderBy

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)
                    ' Only the WHERE parameters are attached; the sort is plain text and needs
                    ' none.
                    cmdSortieProgEdite.Parameters.AddRange(aspParams)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)
                        ' Rows arrive in the requested order and keep that order in the returned
                        ' table.
                        dtSortieProgEdite = New clsDtSortieProgEdite()
                        ' Load the DataTable.
                        daSortieProgEdite.Fill(dtSortieProgEdite)

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dtSortieProgEdite

    End Function

    ''' <summary>
    ''' Returns a populated DataTable based on the SQL statement.
    ''' With string columns (or columns convertible to string) treated as LIKE instead of ==.
    ''' </summary>
    ''' <param name="aspParams">Parameters for the WHERE clause of the SQL statement.</param>
    ''' <returns>clsDtSortieProgEdite type System.Data.DataTable object.</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtSortieProgEdite
        ' Uses the same LIKE-or-equals rules as GetDataRowLike, but returns every matching row in
        ' a new table instead of just the first.
        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim prm As SqlParameter
        Dim dtSortieProgEdite As clsDtSortieProgEdite

        Try
            lstWhere = New List(Of String)
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            ' Build the WHERE clause; string values are matched with LIKE, others exactly.
            For Each prm In aspParams
                If (Not prm.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                End If
                ' A parameter whose Value is Nothing or DBNull.Value is not a String, so it gets
                ' '=' rather than LIKE.
                If (TypeOf prm.Value Is String) Then
                    ' A string value such as '%12%' matches any text that contains 12, anywhere in
                    ' the column.
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] LIKE " & prm.ParameterName)
                Else
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
                End If
            Next

            ' An empty parameter list leaves the statement unfiltered, so the whole table is
            ' returned.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)
                    cmdSortieProgEdite.Parameters.AddRange(aspParams)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)
                        ' Even when nothing matches, an empty table is returned, never Nothing.
                        dtSortieProgEdite = New clsDtSortieProgEdite()
                        ' Load the DataTable.
                        daSortieProgEdite.Fill(dtSortieProgEdite)

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dtSortieProgEdite

    End Function

    ''' <summary>
    ''' Returns a populated DataTable based on the SQL statement.
    ''' With string columns (or columns convertible to string) treated as LIKE instead of ==.
    ''' </summary>
    ''' <param name="strOrderBy">A comma delimited string specifying fields to sort by.</param>
    ''' <param name="aspParams">Parameters for the WHERE clause of the SQL statement.</param>
    ''' <returns>clsDtSortieProgEdite type System.Data.DataTable object.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtSortieProgEdite
        ' Filters the same way as GetDataTableLike, then sorts by the validated strOrderBy
        ' appended after the WHERE clause.
        Dim lstWhere As List(Of String)
        Dim strSQL As String
        Dim prm As SqlParameter
        Dim dtSortieProgEdite As clsDtSortieProgEdite

        Try
            lstWhere = New List(Of String)
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            ' Build the WHERE clause; string values are matched with LIKE, others exactly.
            For Each prm In aspParams
                If (Not prm.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                End If
                ' String values become LIKE conditions and all other values exact matches, as in
                ' GetDataTableLike.
                If (TypeOf prm.Value Is String) Then
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] LIKE " & prm.ParameterName)
                Else
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            ' Runs after the WHERE is built but before any connection, so an invalid sort never
            ' reaches the server.
            If Not IsValidOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort specification: " & strOrderBy)
            End If

            ' Add in the sort.
            strSQL &= " ORDER BY " & strOrderBy

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)
                    ' The parameter values fill both the LIKE and the '=' placeholders written
                    ' above.
                    cmdSortieProgEdite.Parameters.AddRange(aspParams)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)
                        dtSortieProgEdite = New clsDtSortieProgEdite()
                        ' Load the DataTable.
                        daSortieProgEdite.Fill(dtSortieProgEdite)

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dtSortieProgEdite

    End Function

    ''' <summary>
    ''' A Numero lookup that returns a table; unlike GetDataRow(Int32), no match gives an empty
    ''' table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal intNumero As Int32) As clsDtSortieProgEdite
        Dim strSQL As String
        Dim dtSortieProgEdite As clsDtSortieProgEdite

        Try
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite] WHERE [Numero] = @Numero"

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)
                    ' The Int32 becomes an int parameter, so the value is never formatted into the
                    ' SQL text.
                    cmd.Parameters.AddWithValue("@Numero", intNumero)

                    Using da As New SqlDataAdapter(cmd)
                        ' Holds every row whose Numero equals intNumero, in server order.
                        dtSortieProgEdite = New clsDtSortieProgEdite()
                        ' Load the data table.
                        da.Fill(dtSortieProgEdite)

                    End Using        ' da SqlDataAdapter

                End Using        ' cmd SqlCommand

                cn.Close()
            End Using        ' cn SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dtSortieProgEdite

    End Function

    ''' <summary>
    ''' A Numero lookup with a sort. Passing an Int32 as the second argument binds to this overload,
    ''' while passing SqlParameter objects binds to the ParamArray overload instead.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal intNumero As Int32) As clsDtSortieProgEdite
        Dim strSQL As String
        Dim dtSortieProgEdite As clsDtSortieProgEdite

        Try
            ' Validated before the statement is built, as in the other sort methods.
            If Not IsValidOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort specification: " & strOrderBy)
            End If

            ' The ORDER BY follows the fixed WHERE, giving for example '... WHERE [Numero] =
            ' @Numero ORDER BY Nom_article1 DESC'.
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite] WHERE [Numero] = @Numero ORDER BY " & strOrderBy

            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddWithValue("@Numero", intNumero)

                    Using da As New SqlDataAdapter(cmd)
                        ' The rows for the single Numero arrive already in the requested order.
                        dtSortieProgEdite = New clsDtSortieProgEdite()
                        ' Load the data table.
                        da.Fill(dtSortieProgEdite)

                    End Using        ' da SqlDataAdapter

                End Using        ' cmd SqlCommand

                cn.Close()
            End Using        ' cn SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dtSortieProgEdite

    End Function

#End Region

#Region "Query methods: GetDataSet"

    ''' <summary>
    ''' Returns a populated DataSet containing a table named "SortieProgEdite", based on the SQL statement.
    ''' </summary>
    ''' <returns>System.Data.DataSet object containing a table named "SortieProgEdite".</returns>
    Friend Shared Function GetDataSet() As clsDsSortieProgEdite
        ' The data-set variant returns the whole, unsorted table inside a clsDsSortieProgEdite.
        Dim strSQL As String
        Dim dsSortieProgEdite As clsDsSortieProgEdite

        Try
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite]"

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)
                        ' Given a table name, Fill puts the rows into the set's table called
                        ' SortieProgEdite, creating that table if the set does not already hold
                        ' one with that name. The caller owns the returned set.
                        dsSortieProgEdite = New clsDsSortieProgEdite()
                        ' Load the table in the data set.
                        daSortieProgEdite.Fill(dsSortieProgEdite, "SortieProgEdite")

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            ' Errors are reported with the GetDataSet prefix, so they can be told apart from the
            ' row and table methods.
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dsSortieProgEdite

    End Function

    ''' <summary>
    ''' Returns a populated DataSet containing a table named "SortieProgEdite", based on the SQL statement.
    ''' </summary>
    ''' <param name="strOrderBy">A comma delimited string specifying fields to sort by.</param>
    ''' <returns>System.Data.DataSet object containing a table named "SortieProgEdite".</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsSortieProgEdite
        Dim strSQL As String
        Dim dsSortieProgEdite As clsDsSortieProgEdite

        Try
            ' Checked first, exactly as in GetDataTableSort, because the text becomes part of the
            ' statement.
            If Not IsValidOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort specification: " & strOrderBy)
            End If

            ' The same sorted statement as GetDataTableSort; only the container it is loaded into
            ' differs.
            strSQL = "SELECT [Numero], " & _
                   "[Nom_article1], " & _
                   "[Nom_article2], " & _
                   "[Nom_article3], " & _
                   "[Nom_article4], " & _
                   "[Nom_article5], " & _
                   "[Nom_article6], " & _
                   "[Nom_article7], " & _
                   "[Nom_article8], " & _
                   "[Nom_article9], " & _
                   "[Nom_article10], " & _
                   "[Nom_article11], " & _
                   "[Nom_article12], " & _
                   "[Nom_article13], " & _
                   "[Nom_article14], " & _
                   "[Nom_article15], " & _
                   "[Nom_article16], " & _
                   "[Nom_article17], " & _
                   "[Nom_article18], " & _
                   "[Nom_article19], " & _
                   "[Nom_article20] " & _
             "FROM [SortieProgEdite] " & _
             "ORDER BY " & strOrderBy

            Using cnSortieProgEdite As New SqlConnection(g_strConnectionStringArticleSortie)
                cnSortieProgEdite.Open()

                Using cmdSortieProgEdite As New SqlCommand(strSQL, cnSortieProgEdite)

                    Using daSortieProgEdite As New SqlDataAdapter(cmdSortieProgEdite)
                        ' Loaded into the table named SortieProgEdite, so the caller reads the
                        ' result through that name.
                        dsSortieProgEdite = New clsDsSortieProgEdite()
                        ' Load the table in the data set.
                        daSortieProgEdite.Fill(dsSortieProgEdite, "SortieProgEdite")

                    End Using        ' daSortieProgEdite SqlDataAdapter

                End Using        ' cmdSortieProgEdite SqlCommand

                cnSortieProgEdite.Close()
            End Using        ' cnSortieProgEdite SqlConnection


        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & Ex.Message, Ex)
        End Try

        Return dsSortieProgEdite

    End Function

#End Region

    ''' <summary>
    ''' Checks that a sort specification is a comma delimited list of column names, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function IsValidOrderBy(ByVal strOrderBy As String) As Boolean
        ' Each item is a name made of word characters, optionally in square brackets and
        ' optionally qualified by one '.name', then optionally whitespace and ASC or DESC in any
        ' case. Items are separated by commas with optional spaces. For example, 'Numero DESC,
        ' [Nom_article2]' and 'T.Numero asc' pass, while an empty string and 'Numero ASC DESC'
        ' fail. Text containing ';', quotes, parentheses or '-' also fails, since those characters
        ' are outside the pattern, and the ^ and $ anchors require the whole string to match.
        Return Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase)
    End Function

End Class
