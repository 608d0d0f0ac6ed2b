Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbSortie

#Region "Methods"

#Region "GetRecord"

    ''' <summary>
    '''     Returns a clsDsSortie with the record from the Sortie table that matches the given key.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="intNumero">
    '''     A System.Int32 value containing the value to use as a key to select the record to retrieve.
    ''' </param>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal intNumero As Integer) As clsDsSortie

        ' CODE: Retrieve the matching record from the Sortie table.
        Dim strSelect As String

        ' This overload takes no transaction. If the connection has a pending local transaction,
        ' SqlCommand refuses to run a command whose Transaction is not set. Callers inside a
        ' transaction use the GetDataRow or GetDataTable overloads that take one.
        Try
            ' The same column list, Numero followed by Nom_article1 to Nom_article20, is written
            ' out in every query of this class. A change to the Sortie columns must be made in
            ' each copy.
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero"

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection)
                ' AddWithValue infers SqlDbType.Int from the Integer argument, so the comparison
                ' is made as int on the server.
                scCommand.Parameters.AddWithValue("@Numero", intNumero)

                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim ds As clsDsSortie = New clsDsSortie
                    ' Fill opens a closed connection and closes it again afterwards, and leaves an
                    ' open connection open. The rows go into the dataset table named "Sortie", and
                    ' Fill creates that table if the dataset has none by that name. A missing key
                    ' gives an empty table, not Nothing.
                    sdaAdapter.Fill(ds, "Sortie")
                    Return ds
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''     Returns a clsDsSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="aspParams">
    '''     A side-by-side array of System.Data.SqlClient.SqlParameter objects specifying the criteria to use to match
    '''     the row(s) to return. This array can be empty to omit the WHERE clause.
    ''' </param>
    ''' <remarks>
    '''     Note that you cannot guarantee the order of the rows unless you specify an ORDER BY clause.
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim strSelect As String
        Dim liParts As New List(Of String)
        Dim sqlParam As SqlParameter

        ' The ThreadAbortException Catch must stay above the general Exception Catch. Catch
        ' clauses are tested in order, and placed after it the abort would be wrapped as a data
        ' error.
        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' CODE: If any parameter information was passed, then 
            '         derive the WHERE clause.
            For Each sqlParam In aspParams
                ' This check runs before any SQL is built. The ApplicationException it throws is
                ' caught by the general Catch below and wrapped again, so the caller sees this
                ' message as the InnerException.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' The column name comes from the parameter name with its '@' removed. A parameter
                ' "@Numero" with value 5 gives "[Numero] = @Numero". Each parameter name must
                ' therefore equal a Sortie column name, or the server rejects the query. Trim
                ' strips every '@' at both ends of the name, not just the first one.
                liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
            Next

            ' With an empty array the query has no WHERE clause and every row is returned. Without
            ' this test the SQL would end in a bare WHERE and fail.
            If liParts.Count > 0 Then
                ' Two parameters "@Numero" and "@Nom_article1" give " WHERE [Numero] = @Numero AND
                ' [Nom_article1] = @Nom_article1". All criteria must hold; there is no OR form.
                strSelect = strSelect & " WHERE " & Join(liParts.ToArray(), " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection)
                ' A SqlParameter can belong to only one parameter collection at a time. Passing
                ' the same parameter objects to a second call while they are still held by an
                ' earlier command makes AddRange throw ArgumentException, so callers build fresh
                ' parameters for each call.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim ds As clsDsSortie = New clsDsSortie
                    ' When no row matches, the returned dataset holds an empty "Sortie" table and
                    ' never Nothing.
                    sdaAdapter.Fill(ds, "Sortie")
                    Return ds
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    '''     Returns a clsDsSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="aspParams">
    '''     A side-by-side array of System.Data.SqlClient.SqlParameter objects specifying the criteria to use to match
    '''     the row(s) to return. This array can be empty to omit the WHERE clause.
    ''' </param>
    ''' <remarks>
    '''     Note that you cannot guarantee the order of the rows unless you specify an ORDER BY clause.
    ''' </remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim strSelect As String
        Dim liParts As New List(Of String)
        Dim sqlParam As SqlParameter

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' CODE: If any parameter information was passed, then 
            '         derive the WHERE clause.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' Only String values are compared with LIKE, and the caller puts the wildcards %
                ' and _ in the value. A value "POM%" for "@Nom_article1" gives "[Nom_article1]
                ' LIKE @Nom_article1" and matches every name starting with POM. A string with no
                ' wildcard acts as an equality test. Integer values, DBNull and Nothing are not
                ' String, so they fall to the "=" branch.
                If TypeOf sqlParam.Value Is String Then
                    liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sqlParam.ParameterName)
                Else
                    ' A DBNull value compared with "=" matches no rows under the default
                    ' ANSI_NULLS setting, so this form cannot select empty columns.
                    liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
                End If
            Next

            If liParts.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(liParts.ToArray(), " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim ds As clsDsSortie = New clsDsSortie
                    sdaAdapter.Fill(ds, "Sortie")
                    Return ds
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function
#End Region

#Region "GetDataRow"

    ''' <summary>
    '''     Returns a System.Data.DataRow from the Sortie table.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <remarks>
    '''     Note that you cannot guarantee the order of the rows unless you specify an ORDER BY clause.
    ''' </remarks>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) _
         As clsDrSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim drReturn As clsDrSortie = Nothing
        Dim strSelect As String

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' When stTransaction is given, it must belong to scConnection, which must already be
            ' open for it. Otherwise the command fails when Fill runs. Passing Nothing runs the
            ' select outside any transaction.
            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    Using dtTable As clsDtSortie = New clsDtSortie
                        ' Fill with a DataTable fills the typed table directly, so no dataset is
                        ' needed for a single row.
                        sdaAdapter.Fill(dtTable)

                        ' CODE: Since we are expecting only a single record to be returned, 
                        '         we want to check that it in fact contains data.
                        If dtTable.Rows.Count > 0 Then
                            ' There is no ORDER BY, so the server decides which row comes first,
                            ' and all other rows are dropped. DirectCast relies on clsDtSortie
                            ' creating its rows as clsDrSortie; a row of any other type throws
                            ' InvalidCastException here.
                            drReturn = DirectCast(dtTable.Rows(0), clsDrSortie)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

        ' Nothing is returned when the table is empty, so callers must test the result before
        ' reading columns.
        Return drReturn
    End Function

    ''' <summary>
    '''     Returns a System.Data.DataRow from the Sortie table.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <param name="aspParams">
    '''     A side-by-side array of System.Data.SqlClient.SqlParameter objects specifying the criteria to use to match
    '''     the row(s) to return. This array can be empty to omit the WHERE clause.
    ''' </param>
    ''' <remarks>
    '''     Note that you cannot guarantee the order of the rows unless you specify an ORDER BY clause.
    ''' </remarks>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
         As clsDrSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim drReturn As clsDrSortie = Nothing
        Dim strSelect As String
        Dim liParts As New List(Of String)
        Dim sqlParam As SqlParameter

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' CODE: If any parameter information was passed, then 
            '         derive the WHERE clause.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' Every criterion is an exact equality, even for strings; GetDataRowLike is the
                ' pattern form.
                liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
            Next

            If liParts.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(liParts.ToArray(), " AND ")
            End If

            ' The same rule applies: stTransaction must belong to scConnection, and Nothing runs
            ' outside a transaction.
            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                ' Reused parameter objects still held by an earlier command are rejected here, as
                ' in GetRecord.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    Using dtTable As clsDtSortie = New clsDtSortie
                        sdaAdapter.Fill(dtTable)

                        ' CODE: Since we are expecting only a single record to be returned, 
                        '         we want to check that it in fact contains data.
                        If dtTable.Rows.Count > 0 Then
                            ' Several rows may match the criteria; only the first one returned by
                            ' the server is kept, and with no ORDER BY that row is not fixed.
                            drReturn = DirectCast(dtTable.Rows(0), clsDrSortie)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

        ' Nothing means no row met the criteria.
        Return drReturn
    End Function

    ''' <summary>
    '''     Returns a System.Data.DataRow from the Sortie table.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <param name="aspParams">
    '''     A side-by-side array of System.Data.SqlClient.SqlParameter objects specifying the criteria to use to match
    '''     the row(s) to return. This array can be empty to omit the WHERE clause.
    ''' </param>
    ''' <remarks>
    '''     Note that you cannot guarantee the order of the rows unless you specify an ORDER BY clause.
    ''' </remarks>
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
         As clsDrSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim drReturn As clsDrSortie = Nothing
        Dim strSelect As String
        Dim liParts As New List(Of String)
        Dim sqlParam As SqlParameter

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' CODE: If any parameter information was passed, then 
            '         derive the WHERE clause.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                If TypeOf sqlParam.Value Is String Then
                    ' A string value such as "POM%" matches by pattern; a value without % or _
                    ' behaves like equality.
                    liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sqlParam.ParameterName)
                Else
                    liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
                End If
            Next

            If liParts.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(liParts.ToArray(), " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    Using dtTable As clsDtSortie = New clsDtSortie
                        sdaAdapter.Fill(dtTable)

                        ' CODE: Since we are expecting only a single record to be returned, 
                        '         we want to check that it in fact contains data.
                        If dtTable.Rows.Count > 0 Then
                            ' When the pattern matches several rows, which one comes first is up
                            ' to the server.
                            drReturn = DirectCast(dtTable.Rows(0), clsDrSortie)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

        ' Nothing means no row matched any of the patterns.
        Return drReturn
    End Function


    ''' <summary>
    '''     Returns a System.Data.DataRow from the Sortie table.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <param name="intNumero">
    '''     A System.Int32 value containing the value to use as a key to select the record to retrieve.
    ''' </param>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intNumero As Integer) _
             As clsDrSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim drReturn As clsDrSortie = Nothing
        Dim strSelect As String

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero"

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                ' The Integer key is sent as SqlDbType.Int.
                scCommand.Parameters.AddWithValue("@Numero", intNumero)

                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    Using dtTable As clsDtSortie = New clsDtSortie
                        sdaAdapter.Fill(dtTable)

                        ' CODE: Since we are expecting only a single record to be returned, 
                        '         we want to check that it in fact contains data.
                        If dtTable.Rows.Count > 0 Then
                            ' If several rows share this Numero, only the first returned is kept.
                            drReturn = DirectCast(dtTable.Rows(0), clsDrSortie)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

        ' Nothing means no row has this Numero.
        Return drReturn
    End Function
#End Region

#Region "GetDataTable"

    ''' <summary>
    '''     Returns a clsDtSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtSortie

        ' CODE: Retrieve all records from the Sortie table.
        Dim strSelect As String

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' With no WHERE clause this reads the whole Sortie table in one call.
            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim dt As clsDtSortie = New clsDtSortie
                    ' A Sortie table with no rows gives an empty typed table, never Nothing.
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''     Returns a clsDtSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''     A string containing the column names to use in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) _
             As clsDtSortie

        ' CODE: Retrieve all records from the Sortie table.
        Dim strSelect As String

        Try
            ' CheckOrderBy runs inside the Try, so a rejected ORDER BY reaches the caller as an
            ' ApplicationException with the ArgumentException as its InnerException. ORDER BY is
            ' always added, so strOrderBy must be non-empty.
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]" & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim dt As clsDtSortie = New clsDtSortie
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    '''     Returns a clsDtSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <param name="aspParams">
    '''     A side-by-side array of System.Data.SqlClient.SqlParameter objects specifying the criteria to use to match
    '''     the row(s) to return. This array can be empty to omit the WHERE clause.
    ''' </param>
    ''' <remarks>
    '''     Note that you cannot guarantee the order of the rows unless you specify an ORDER BY clause.
    ''' </remarks>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) _
             As clsDtSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim strSelect As String
        Dim liParts As New List(Of String)
        Dim sqlParam As SqlParameter

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' CODE: If any parameter information was passed, then 
            '         derive the WHERE clause.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' An equality test is built for every parameter whatever its type;
                ' GetDataTableLike is the pattern form.
                liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
            Next

            If liParts.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(liParts.ToArray(), " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                ' Parameter objects must not still be held by another command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim dt As clsDtSortie = New clsDtSortie
                    ' All matching rows are returned, in no fixed order, because there is no ORDER
                    ' BY.
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''     Returns a clsDtSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''     A string containing the column names to use in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <param name="aspParams">
    '''     A side-by-side array of System.Data.SqlClient.SqlParameter objects specifying the criteria to use to match
    '''     the row(s) to return. This array can be empty to omit the WHERE clause.
    ''' </param>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) _
             As clsDtSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim strSelect As String
        Dim liParts As New List(Of String)
        Dim sqlParam As SqlParameter

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' CODE: If any parameter information was passed, then 
            '         derive the WHERE and ORDER BY clause.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' Exact equality for every parameter, as in GetDataTable.
                liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
            Next

            If liParts.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(liParts.ToArray(), " AND ")
            End If
            ' ORDER BY is appended after the optional WHERE clause, as SQL requires, and is
            ' present even when there are no criteria. With no criteria this sorts the whole
            ' table.
            strSelect = strSelect & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                ' Parameters are attached after the text is complete. Each name in the text must
                ' match a parameter in the collection, or the server reports an undeclared
                ' variable.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim dt As clsDtSortie = New clsDtSortie
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''     Returns a clsDtSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <param name="aspParams">
    '''     A side-by-side array of System.Data.SqlClient.SqlParameter objects specifying the criteria to use to match
    '''     the row(s) to return. This array can be empty to omit the WHERE clause.
    ''' </param>
    ''' <remarks>
    '''     Note that you cannot guarantee the order of the rows unless you specify an ORDER BY clause.
    ''' </remarks>
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) _
             As clsDtSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim strSelect As String
        Dim liParts As New List(Of String)
        Dim sqlParam As SqlParameter

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' CODE: If any parameter information was passed, then 
            '         derive the WHERE clause.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                If TypeOf sqlParam.Value Is String Then
                    ' String values become LIKE patterns; give exact text without wildcards to
                    ' match one name only.
                    liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sqlParam.ParameterName)
                Else
                    ' Non-string values, including DBNull, are compared with "=".
                    liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
                End If
            Next

            If liParts.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(liParts.ToArray(), " AND ")
            End If

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim dt As clsDtSortie = New clsDtSortie
                    ' With no parameters, no WHERE clause is built and all rows are returned.
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''     Returns a clsDtSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''     A string containing the column names to use in the ORDER BY clause.
    ''' </param>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <param name="aspParams">
    '''     A side-by-side array of System.Data.SqlClient.SqlParameter objects specifying the criteria to use to match
    '''     the row(s) to return. This array can be empty to omit the WHERE clause.
    ''' </param>
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) _
             As clsDtSortie

        ' CODE: Retrieves any records that meet the specified criteria.
        Dim strSelect As String
        Dim liParts As New List(Of String)
        Dim sqlParam As SqlParameter

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie]"

            ' CODE: If any parameter information was passed, then 
            '         derive the WHERE and ORDER BY clause.
            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                If TypeOf sqlParam.Value Is String Then
                    ' The caller's wildcards in string values decide the match; sorting applies
                    ' only to the filtered rows.
                    liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sqlParam.ParameterName)
                Else
                    liParts.Add("[" & sqlParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & sqlParam.ParameterName)
                End If
            Next

            If liParts.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(liParts.ToArray(), " AND ")
            End If
            ' The sort comes after the WHERE clause and is always present, so a non-empty, valid
            ' strOrderBy is required even without criteria.
            strSelect = strSelect & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                ' Fresh parameter objects are needed for each call, as in the other overloads.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim dt As clsDtSortie = New clsDtSortie
                    ' An empty typed table is returned when nothing matches.
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    '''     Returns a clsDtSortie for the Sortie table or view.
    ''' </summary>
    ''' <param name="scConnection">
    '''     A System.Data.SqlClient.SqlConnection object specifying the connection to use. This <b>SqlConnection</b> object
    '''     should be created by the application using this class.
    ''' </param>
    ''' <param name="stTransaction">
    '''     A System.Data.SqlClient.SqlTransaction object to enforce within the select statement.
    '''     You should generally specify a valid transaction else you will get no locks from the
    '''     select statement(s).
    ''' </param>
    ''' <param name="intNumero">
    '''     A System.Int32 value containing the value to use as a key to select the record to retrieve.
    ''' </param>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intNumero As Integer) _
             As clsDtSortie

        ' CODE: Retrieve the matching records from the Sortie table.
        Dim strSelect As String

        Try
            strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @Numero"

            Using scCommand As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
                ' The Numero key is compared as int; the table holds every row with this Numero,
                ' or none.
                scCommand.Parameters.AddWithValue("@Numero", intNumero)

                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' CODE: Accessing a strongly typed dataset represents a major code
                    '         simplification. It is possible to perform these activities using an 
                    '         untyped System.Data.DataSet object and its methods, however the amount 
                    '         of code that is required to set up and fill a System.Data.DataSet is
                    '         greater, and the code is more difficult to read and to maintain because
                    '         it uses literal column names and column indexes.
                    Dim dt As clsDtSortie = New clsDtSortie
                    ' An empty table, not Nothing, means the key was not found.
                    sdaAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' CODE: Code execution was aborted. Pass this on without reporting it as an error.
            Throw
        Catch ex As Exception
            ' CODE: Report any other errors.
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''     Checks that an ORDER BY list holds only column names, separators and sort directions.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The pattern admits only column names, each optionally followed by ASC or DESC and
        ' separated by commas. "[Nom_article1] DESC, Numero" and "Sortie.Numero ASC" pass.
        ' Anything with a semicolon, dash, quote, parenthesis or other word is rejected, so
        ' functions, expressions and further statements cannot be used for sorting. An empty
        ' string or one of only spaces fails because the pattern needs at least one column. A
        ' Nothing argument makes Regex.IsMatch throw ArgumentNullException.
        If Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The text is returned exactly as given, with no change to case, brackets or spacing.
        ' Column names are not checked against the Sortie table here, so an unknown name only
        ' fails when the server runs the query.
        Return strOrderBy
    End Function

#End Region

#End Region

End Class
