Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbSortie

#Region "GetDataTable"

#Region "GetDataTable - All rows"

    ''' <summary>
    ''' Gets a clsDtSortie object containing all
    ''' the data in table Sortie.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object, 
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtSortie

        ' Assigned only inside the Using block, and read only after Fill has returned without
        ' throwing.
        Dim dtNew As clsDtSortie

        Try

            ' CheckOrderBy runs while this string is built, inside the Try. A rejected clause
            ' therefore reaches the caller as the outer ApplicationException wrapping the one
            ' CheckOrderBy throws, and no command is ever created.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], " &
                "[Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie] ORDER BY " & CheckOrderBy(strOrderBy)

            ' The caller supplies the connection and it is not disposed here; only the command and
            ' the adapter are released by the Using blocks.
            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dtNew = New clsDtSortie
                    ' Fill opens the connection if it is closed and closes it again when done; an
                    ' already open connection is left open.
                    sdpAdapter.Fill(dtNew)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown before the general handler so the abort is never wrapped in an
            ' ApplicationException.
            Throw 'System Error - don't interfear
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is also appended
            ' to this one.
            Throw New System.ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        ' Reached only after Fill completed, so dtNew is always assigned here.
        Return dtNew

    End Function

    ''' <summary>
    ''' Gets a clsDtSortie object containing selected
    ''' rows from the table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <param name="aspParams">
    ''' Each item in aspParams filters one column of table
    ''' Sortie, named after the sqlParameter without its
    ''' leading '@'. Additional sqlParameter arguments are
    ''' combined with AND.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection,
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtSortie

        Dim dtNew As clsDtSortie

        Try

            Dim strSQL As String
            ' Collects one "[Column] = @Column" entry per parameter, joined with AND below.
            Dim lstWhereClause As New Generic.List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], " &
                "[Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie]"

            ' With no parameters the loop does nothing, no WHERE is added and every row is
            ' returned. GetDataTable(scConnection) with no further arguments resolves to this
            ' overload with an empty array.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The name must start with '@' because it serves both as the SQL placeholder and,
                ' once trimmed, as the column name. The throw happens inside the Try, so the
                ' caller sees it wrapped.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " &
                                                          "Parameter: " & spParam.ParameterName)
                ' Trim removes '@' from both ends, so "@Numero" gives "[Numero] = @Numero". The
                ' column name is bracketed but not checked against the table, so an unknown name
                ' fails only when the command runs, and that failure is reported wrapped.
                lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " &
                                   spParam.ParameterName)
            Next spParam
            ' With @Numero and @Nom_article1 this appends " WHERE [Numero] = @Numero AND
            ' [Nom_article1] = @Nom_article1".
            If lstWhereClause.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The caller's SqlParameter objects themselves join this command's collection.
                ' ADO.NET lets a parameter belong to only one collection at a time, so passing the
                ' same instances to another call throws, and that call reports it as an
                ' ApplicationException.
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dtNew = New clsDtSortie
                    sdpAdapter.Fill(dtNew)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dtNew

    End Function

    ''' <summary>
    ''' Gets a clsDtSortie object containing selected
    ''' rows from the table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <param name="aspParams">
    ''' Each item in aspParams filters one column of table
    ''' Sortie, named after the sqlParameter without its
    ''' leading '@'. Additional sqlParameter arguments are
    ''' combined with AND.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection,
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtSortie

        Dim dtNew As clsDtSortie

        Try

            Dim strSQL As String
            Dim lstWhereClause As New Generic.List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], " &
                "[Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie]"

            ' With no parameters this builds the same query as the two-argument GetDataTableSort.
            ' VB picks that overload for calls that pass no parameters.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " &
                                                          "Parameter: " & spParam.ParameterName)
                ' Same mapping as in GetDataTable: the trimmed parameter name is the column, and
                ' each parameter adds one equality test.
                lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " &
                                   spParam.ParameterName)
            Next spParam
            If lstWhereClause.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")
            ' ORDER BY has to follow the WHERE clause; appending it before the loop would put the
            ' conditions after the sort.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dtNew = New clsDtSortie
                    sdpAdapter.Fill(dtNew)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dtNew

    End Function

    ''' <summary>
    ''' Gets a clsDtSortie object containing selected
    ''' rows from the table. 
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <param name="aspParams">
    ''' Each item in aspParams filters one column of table
    ''' Sortie, named after the sqlParameter without its
    ''' leading '@'. Additional sqlParameter arguments are
    ''' combined with AND.
    ''' </param>
    ''' <remarks>Notes:
    ''' 1) Throws an ApplicationException on error.
    ''' 2) Uses explicit LIKE syntax for sqlParameters
    ''' populated with a string value, permitting the use of
    ''' SQL wildcard characters, and explicit equality syntax
    ''' for all other types of sqlParameters.
    ''' </remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection,
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtSortie

        Dim dtNew As clsDtSortie

        Try

            Dim strSQL As String
            Dim lstWhereClause As New Generic.List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], " &
                "[Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " &
                                                          "Parameter: " & spParam.ParameterName)
                ' The choice depends on the runtime type of Value, not on SqlDbType.
                ' "@Nom_article1" set to "A%" gives "[Nom_article1] LIKE @Nom_article1" and
                ' matches names starting with A. Any '%', '_' or '[' inside a string value acts as
                ' a pattern character.
                If TypeOf spParam.Value Is String Then
                    lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " &
                                       spParam.ParameterName)
                Else
                    ' Every other value type, including Nothing and DBNull, uses '='. With
                    ' ANSI_NULLS on, "= NULL" matches no row.
                    lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " &
                                       spParam.ParameterName)
                End If
            Next spParam
            ' With no parameters there is no WHERE, and all rows are returned.
            If lstWhereClause.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dtNew = New clsDtSortie
                    sdpAdapter.Fill(dtNew)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dtNew

    End Function

    ''' <summary>
    ''' Gets a clsDtSortie object containing selected
    ''' rows from the table. 
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <param name="aspParams">
    ''' Each item in aspParams filters one column of table
    ''' Sortie, named after the sqlParameter without its
    ''' leading '@'. Additional sqlParameter arguments are
    ''' combined with AND.
    ''' </param>
    ''' <remarks>Notes:
    ''' 1) Throws an ApplicationException on error.
    ''' 2) Uses explicit LIKE syntax for sqlParameters
    ''' populated with a string value, permitting the use of
    ''' SQL wildcard characters, and explicit equality syntax
    ''' for all other types of sqlParameters.
    ''' </remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String,
                                                ByVal scConnection As SqlClient.SqlConnection,
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                                As clsDtSortie

        Dim dtNew As clsDtSortie

        Try

            Dim strSQL As String
            Dim lstWhereClause As New Generic.List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], " &
                "[Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " &
                                                          "Parameter: " & spParam.ParameterName)
                ' Same LIKE/equality split as GetDataTableLike, decided per parameter from the
                ' type of its Value.
                If TypeOf spParam.Value Is String Then
                    lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " &
                                       spParam.ParameterName)
                Else
                    ' Non-string values, Nothing and DBNull included, get an equality test.
                    lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " &
                                       spParam.ParameterName)
                End If
            Next spParam
            If lstWhereClause.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")
            ' Appended after the WHERE clause, which must come first in the statement.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dtNew = New clsDtSortie
                    sdpAdapter.Fill(dtNew)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dtNew

    End Function

#End Region 'GetDataTable - All rows

#Region "GetDataTable - With key argument(s)"

    ''' <summary>
    ''' Gets a clsDtSortie object containing
    ''' the corresponding row in table Sortie.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection,
        ByVal intNumero As Integer) As clsDtSortie

        Dim dtNew As clsDtSortie

        Try

            ' The key always travels as a parameter and is never spliced into the SQL text.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], " &
                "[Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " &
                "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], " &
                "[Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " &
                "[Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero"

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers SqlDbType.Int from the Integer argument. A call whose second
                ' argument is an Integer resolves to this overload and not to the ParamArray one,
                ' because an Integer is not a SqlParameter.
                sqlCmd.Parameters.AddWithValue("@Numero", intNumero)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dtNew = New clsDtSortie
                    sdpAdapter.Fill(dtNew)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dtNew

    End Function

    ''' <summary>
    ''' Gets a clsDtSortie object containing
    ''' the corresponding row in table Sortie.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection,
                                            ByVal intNumero As Integer) As clsDtSortie

        Dim dtNew As clsDtSortie

        Try

            ' ORDER BY comes after the WHERE on Numero. CheckOrderBy still validates the clause
            ' even though only rows with this Numero are returned.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], " &
                "[Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " &
                "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], " &
                "[Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " &
                "[Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero" &
                " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Sent as an Int parameter, the same way as in the unsorted key overload.
                sqlCmd.Parameters.AddWithValue("@Numero", intNumero)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dtNew = New clsDtSortie
                    sdpAdapter.Fill(dtNew)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dtNew

    End Function

#End Region 'GetDataTable - With key argument(s)

#End Region 'GetDataTable

#Region "GetDataSet"

#Region "GetDataSet - All rows"

    ''' <summary>
    ''' Gets a clsDsSortie object containing all
    ''' the data in the table Sortie.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsSortie

        ' GetDataSet(scConnection) with no further arguments resolves to this overload, not to the
        ' ParamArray one; both return every row.
        Dim dsNew As clsDsSortie

        Try

            ' Every query in this class selects the same twenty-one columns in the same order. A
            ' change here must be repeated in all of them so that each variant fills the same
            ' shape.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], " &
                "[Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " &
                "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], " &
                "[Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " &
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dsNew = New clsDsSortie
                    ' Rows go into the dataset table named "Sortie". Fill adds a new table when
                    ' none of that name exists, so this name must stay equal to the dataset's own
                    ' table name for that table to receive the rows.
                    sdpAdapter.Fill(dsNew, "Sortie")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dsNew

    End Function

    ''' <summary>
    ''' Gets a clsDsSortie object containing all
    ''' the data in the table Sortie.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String,
                                          ByVal scConnection As SqlClient.SqlConnection) As clsDsSortie

        Dim dsNew As clsDsSortie

        Try

            ' ORDER BY is always appended, and the clause is checked first inside the Try, so a
            ' rejected clause is reported wrapped.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], " &
                "[Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " &
                "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], " &
                "[Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " &
                "[Nom_article19], [Nom_article20] FROM [Sortie]" &
                " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dsNew = New clsDsSortie
                    ' Same table name as in GetDataSet, so both fill the same dataset table.
                    sdpAdapter.Fill(dsNew, "Sortie")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

        Return dsNew

    End Function

    ''' <summary>
    ''' Gets a clsDsSortie object containing selected
    ''' rows from the table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <param name="aspParams">
    ''' Each item in aspParams filters one column of table
    ''' Sortie, named after the sqlParameter without its
    ''' leading '@'. Additional sqlParameter arguments are
    ''' combined with AND.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection,
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsSortie

        Dim dsNew As clsDsSortie

        Try

            Dim strSQL As String
            Dim lstWhereClause As New Generic.List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], " &
                "[Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie]"

            ' With no parameters the WHERE is skipped and every row is returned.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " &
                                                          "Parameter: " & spParam.ParameterName)
                ' Trim removes '@' from both ends, so "@Numero" gives "[Numero] = @Numero".
                lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " &
                                   spParam.ParameterName)
            Next spParam
            If lstWhereClause.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The parameter objects join this command's collection, so they cannot be passed
                ' again to another command.
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dsNew = New clsDsSortie
                    sdpAdapter.Fill(dsNew, "Sortie")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dsNew

    End Function

    ''' <summary>
    ''' Gets a clsDsSortie object containing selected
    ''' rows from the table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <param name="aspParams">
    ''' Each item in aspParams filters one column of table
    ''' Sortie, named after the sqlParameter without its
    ''' leading '@'. Additional sqlParameter arguments are
    ''' combined with AND.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection,
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsSortie

        Dim dsNew As clsDsSortie

        Try

            Dim strSQL As String
            Dim lstWhereClause As New Generic.List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], " &
                "[Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie]"

            ' A call with no parameters resolves to the two-argument GetDataSetSort, which builds
            ' the same query.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " &
                                                          "Parameter: " & spParam.ParameterName)
                lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " &
                                   spParam.ParameterName)
            Next spParam
            If lstWhereClause.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")
            ' Must follow the WHERE clause built above.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dsNew = New clsDsSortie
                    sdpAdapter.Fill(dsNew, "Sortie")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dsNew

    End Function

    ''' <summary>
    ''' Gets a clsDsSortie object containing selected
    ''' rows from the table. 
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <param name="aspParams">
    ''' Each item in aspParams filters one column of table
    ''' Sortie, named after the sqlParameter without its
    ''' leading '@'. Additional sqlParameter arguments are
    ''' combined with AND.
    ''' </param>
    ''' <remarks>Notes:
    ''' 1) Throws an ApplicationException on error.
    ''' 2) Uses explicit LIKE syntax for sqlParameters
    ''' populated with a string value, permitting the use of
    ''' SQL wildcard characters, and explicit equality syntax
    ''' for all other types of sqlParameters.
    ''' </remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection,
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsSortie

        Dim dsNew As clsDsSortie

        Try

            Dim strSQL As String
            Dim lstWhereClause As New Generic.List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], " &
                "[Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " &
                                                          "Parameter: " & spParam.ParameterName)
                ' A string Value gets LIKE, so '%', '_' and '[' in it act as pattern characters; a
                ' value such as "A%" matches names starting with A.
                If TypeOf spParam.Value Is String Then
                    lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " &
                                       spParam.ParameterName)
                Else
                    ' Nothing, DBNull and non-string values use '='. With ANSI_NULLS on, a null
                    ' value matches no row.
                    lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " &
                                       spParam.ParameterName)
                End If
            Next spParam
            If lstWhereClause.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The same parameter instances become owned by this command's collection.
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dsNew = New clsDsSortie
                    sdpAdapter.Fill(dsNew, "Sortie")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dsNew

    End Function

    ''' <summary>
    ''' Gets a clsDsSortie object containing selected
    ''' rows from the table. 
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <param name="aspParams">
    ''' Each item in aspParams filters one column of table
    ''' Sortie, named after the sqlParameter without its
    ''' leading '@'. Additional sqlParameter arguments are
    ''' combined with AND.
    ''' </param>
    ''' <remarks>Notes:
    ''' 1) Throws an ApplicationException on error.
    ''' 2) Uses explicit LIKE syntax for sqlParameters
    ''' populated with a string value, permitting the use of
    ''' SQL wildcard characters, and explicit equality syntax
    ''' for all other types of sqlParameters.
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String,
                                            ByVal scConnection As SqlClient.SqlConnection,
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                            As clsDsSortie

        Dim dsNew As clsDsSortie

        Try

            Dim strSQL As String
            Dim lstWhereClause As New Generic.List(Of String)

            strSQL = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], " &
                "[Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], " &
                "[Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " &
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], " &
                "[Nom_article20] FROM [Sortie]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then _
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " &
                                                          "Parameter: " & spParam.ParameterName)
                ' The LIKE/equality choice follows the type of Value, not SqlDbType.
                If TypeOf spParam.Value Is String Then
                    lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " &
                                       spParam.ParameterName)
                Else
                    ' Nothing and DBNull land here as well.
                    lstWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " &
                                       spParam.ParameterName)
                End If
            Next spParam
            If lstWhereClause.Count > 0 Then strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")
            ' Appended after WHERE. CheckOrderBy throws inside the Try, so the caller gets the
            ' wrapped exception.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dsNew = New clsDsSortie
                    sdpAdapter.Fill(dsNew, "Sortie")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dsNew

    End Function

#End Region 'GetDataSet - All rows

#Region "GetDataSet - With key argument(s)"

    ''' <summary>
    ''' Gets a clsDsSortie object containing
    ''' the corresponding row in table Sortie.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection,
        ByVal intNumero As Integer) As clsDsSortie

        Dim dsNew As clsDsSortie

        Try

            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], " &
                "[Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " &
                "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], " &
                "[Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " &
                "[Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero"

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The Integer key is sent as an Int parameter. An Integer second argument selects
                ' this overload over the ParamArray one.
                sqlCmd.Parameters.AddWithValue("@Numero", intNumero)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dsNew = New clsDsSortie
                    ' Fills the dataset table named "Sortie", the same as every other GetDataSet
                    ' variant.
                    sdpAdapter.Fill(dsNew, "Sortie")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dsNew

    End Function

    ''' <summary>
    ''' Gets a clsDsSortie object containing
    ''' the corresponding row in table Sortie.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The scConnection parameter accepts a sqlConnection object,
    ''' which clsDbSortie will use to connect to the database.
    ''' </param>
    ''' <remarks>Throws an ApplicationException on error.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection,
                                          ByVal intNumero As Integer) As clsDsSortie

        Dim dsNew As clsDsSortie

        Try

            ' The ORDER BY text is validated by CheckOrderBy before the command is built, even
            ' though only rows with this Numero are returned.
            Dim strSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], " &
                "[Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], " &
                "[Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], " &
                "[Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " &
                "[Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero" &
                " ORDER BY " & CheckOrderBy(strOrderBy)

            Using sqlCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCmd.Parameters.AddWithValue("@Numero", intNumero)
                Using sdpAdapter As New SqlClient.SqlDataAdapter(sqlCmd)
                    dsNew = New clsDsSortie
                    ' Connection state is left as Fill found it, open or closed.
                    sdpAdapter.Fill(dsNew, "Sortie")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw 'System Error - don't interfear
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " &
                                                  ex.Message, ex)
        End Try

        Return dsNew

    End Function

#End Region 'GetDataSet - With key argument(s)

#End Region 'GetDataSet

End Class
