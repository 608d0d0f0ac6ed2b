' Reads rows of the SortieProgEdite table, always selecting the same 21 columns (Numero plus
' Nom_article1 to Nom_article20), and returns them either as a filled clsDsSortieProgEdite dataset
' or as a single clsDrSortieProgEdite row. The dataset-returning methods open and dispose their
' own connection built from g_strConnectionStringArticleSortie. The GetDataRow methods run on a
' connection that the caller supplies and keeps. Filters come either from an integer bound as
' @Numero or from caller SqlParameter objects whose names, without the '@', become column names in
' an AND-joined WHERE clause. The Like variants compare string-valued parameters with LIKE, and
' the Sort variants append CheckOrderBy's result after ORDER BY.
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbSortieProgEdite

#Region "Methodes de selection de donnees"

#Region "GetDataSet"

    ''' <summary>
    ''' Obtient un jeu de donnees (un enregistrement de la table SortieProgEdite)
    ''' </summary>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite
        ' The query text is built from the parameter names, and then the same parameter objects
        ' are bound to the command, so the placeholders in the SQL and the names in the parameter
        ' collection always match. When the method is called with no parameters, the whole table
        ' is returned.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim strlWhere As New List(Of String)

            ' This column list is repeated in every method of this class, so adding or renaming a
            ' column means editing each copy in the same way.
            strSelect = "SELECT [Numero], " & _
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

            ' complete SELECT statement
            For Each spParam In aspParams
                ' Each name serves both as the column source and as the SQL placeholder, so it
                ' must begin with '@'. This exception is raised inside the Try, so the general
                ' Catch below wraps it again, and the caller receives it as the InnerException of
                ' a second ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, a parameter named "@Nom_article3" yields "[Nom_article3] =
                ' @Nom_article3". Trim removes '@' characters from both ends of the name, which
                ' leaves the bare column name in brackets. Each parameter must therefore be named
                ' after a real column of SortieProgEdite, or the server rejects the query.
                strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            ' Clauses are joined with AND, so a row must satisfy every filter. For example,
            ' @Numero and @Nom_article1 give "WHERE [Numero] = @Numero AND [Nom_article1] =
            ' @Nom_article1". With zero parameters strlWhere stays empty, and no WHERE is added.
            If strlWhere.Count > 0 Then strSelect &= " WHERE " & Join(strlWhere.ToArray, " AND ")

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                ' Fill would open a closed connection on its own, but here the connection is
                ' opened explicitly. The Using block still disposes it if Fill throws.
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' The caller's SqlParameter objects themselves are attached, so their values
                    ' and declared types are what the server receives.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsSortieProgEdite
                        ' Rows go into the dataset table named "SortieProgEdite". A filter that
                        ' matches nothing still returns a dataset, with no rows in that table.
                        sdaAdapter.Fill(GetDataSet, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as it is, so the general Catch below does not turn
            ' it into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure becomes an ApplicationException. Its message adds the method and
            ' table names to the original text, and its InnerException keeps the original error
            ' for diagnosis. Such failures include a failed connection, an unknown column, or the
            ' missing-'@' check above.
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Obtient un jeu de donnees (un enregistrement de la table SortieProgEdite) selon une clause ORDER BY definie
    ''' </summary>
    ''' <param name="strOrderBy">Nom de colonne pour la clause ORDER BY.</param>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite
        ' Filters exactly like the ParamArray GetDataSet, then orders the rows through an ORDER BY
        ' clause placed after the WHERE clause.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim strlWhere As New List(Of String)

            strSelect = "SELECT [Numero], " & _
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

            ' complete SELECT statement
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Same mapping as GetDataSet: for example, "@Numero" filters column [Numero] by
                ' equality.
                strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            If strlWhere.Count > 0 Then strSelect &= " WHERE " & Join(strlWhere.ToArray, " AND ")
            ' The ORDER BY text is concatenated into the SQL rather than bound, because a SQL
            ' parameter cannot stand for a column name. Whatever CheckOrderBy returns therefore
            ' becomes part of the statement. The clause has to come after WHERE, so this line must
            ' stay after the WHERE assembly.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' SqlClient binds parameters by name, so the order in which the caller passes
                    ' them does not have to follow the order of the clauses.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsSortieProgEdite
                        sdaAdapter.Fill(GetDataSetSort, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The error is wrapped in the same way as in GetDataSet, keeping the original
            ' exception as InnerException.
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Obtient un jeu de donnees (un enregistrement de la table SortieProgEdite) utilisant un filtre LIKE dans sa clause WHERE (pour les champs strings)
    ''' </summary>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite
        ' Works like the ParamArray GetDataSet, except that a parameter holding a String is
        ' compared with LIKE. The caller then controls the matching by putting % or _ wildcards in
        ' the value itself. A string without wildcards must match the whole column value.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim strlWhere As New List(Of String)

            strSelect = "SELECT [Numero], " & _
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

            ' complete SELECT statement
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' TypeOf is tested on the runtime Value. A String gives LIKE, while an Integer,
                ' DBNull or Nothing value gives "=". For example, @Nom_article1 = "AB%" yields
                ' "[Nom_article1] LIKE @Nom_article1" and matches values beginning with AB.
                If TypeOf spParam.Value Is String Then
                    strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values keep exact equality: for example, @Numero = 5 yields
                    ' "[Numero] = @Numero".
                    strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' LIKE and equality clauses are mixed freely in one AND-joined WHERE.
            If strlWhere.Count > 0 Then strSelect &= " WHERE " & Join(strlWhere.ToArray, " AND ")

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' The wildcard characters travel inside the bound value, not in the SQL text.
                    ' The generated statement is the same whatever pattern the caller uses.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetLike = New clsDsSortieProgEdite
                        ' Fill goes into a new dataset on every call, so results from earlier
                        ' calls are never merged in.
                        sdaAdapter.Fill(GetDataSetLike, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The error is wrapped like the other dataset methods, with the original exception
            ' kept as InnerException.
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Obtient un jeu de donnees (un enregistrement de la table SortieProgEdite) selon une clause ORDER BY definie
    ''' utilisant un filtre LIKE dans sa clause WHERE (pour les champs strings)
    ''' </summary>
    ''' <param name="strOrderBy">Nom de colonne pour la clause ORDER BY.</param>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite
        ' Combines the LIKE-or-equality filter of GetDataSetLike with the ORDER BY of
        ' GetDataSetSort. The WHERE clause is finished before the ORDER BY clause is added.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim strlWhere As New List(Of String)

            strSelect = "SELECT [Numero], " & _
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

            ' complete SELECT statement
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A String value gives LIKE and any other value gives "=", exactly as in
                ' GetDataSetLike.
                If TypeOf spParam.Value Is String Then
                    strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            If strlWhere.Count > 0 Then strSelect &= " WHERE " & Join(strlWhere.ToArray, " AND ")
            ' CheckOrderBy's result is appended last, after any WHERE clause, because SQL requires
            ' ORDER BY to follow WHERE.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' The parameters are bound after the full text exists. Binding is by name, so
                    ' the ORDER BY text does not affect it.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetLikeSort = New clsDsSortieProgEdite
                        sdaAdapter.Fill(GetDataSetLikeSort, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Any failure other than a thread abort is wrapped with the original exception as
            ' InnerException.
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Obtient un jeu de donnees (un enregistrement de la table SortieProgEdite)
    ''' </summary>
    ''' <param name="intNumero">Donnee d'origine: @Numero</param>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetDataSet(ByVal intNumero As Integer) As clsDsSortieProgEdite
        ' Filters on Numero alone, using fixed query text. The caller's integer only enters the
        ' statement through the @Numero parameter. The dataset holds every row whose Numero equals
        ' the argument; if none exists, its table has no rows.
        Try
            Dim strSelect As String

            strSelect = "SELECT [Numero], " & _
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

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' AddWithValue infers an int SQL type from the Integer argument, which matches
                    ' the comparison with [Numero].
                    scCommand.Parameters.AddWithValue("@Numero", intNumero)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsSortieProgEdite
                        ' A new dataset is created before Fill, so the function result is never
                        ' Nothing once Fill succeeds.
                        sdaAdapter.Fill(GetDataSet, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Obtient un jeu de donnees (un enregistrement de la table SortieProgEdite) selon une clause ORDER BY definie
    ''' </summary>
    ''' <param name="strOrderBy">Nom de colonne pour la clause ORDER BY.</param>
    ''' <param name="intNumero">Donnee d'origine: @Numero</param>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal intNumero As Integer) As clsDsSortieProgEdite
        ' Same Numero filter as GetDataSet(intNumero), with the rows ordered by the clause that
        ' CheckOrderBy derives from strOrderBy.
        Try
            Dim strSelect As String

            ' The ORDER BY text is joined directly onto the fixed string, so CheckOrderBy runs
            ' while the statement is built, before any connection is opened.
            strSelect = "SELECT [Numero], " & _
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
                        "FROM [SortieProgEdite] WHERE [Numero] = @Numero ORDER BY " & CheckOrderBy(strOrderBy)

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Only @Numero is bound; the ORDER BY part carries no parameters.
                    scCommand.Parameters.AddWithValue("@Numero", intNumero)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsSortieProgEdite
                        sdaAdapter.Fill(GetDataSetSort, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetRecord"

    ''' <summary>
    ''' Obtient un dataset d'un enregistrement de la table SortieProgEdite qui match avec la cle primaire
    ''' </summary>
    ''' <param name="intNumero">Donnee d'origine: @Numero</param>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetRecord(ByVal intNumero As Integer) As clsDsSortieProgEdite
        ' Runs the same Numero query as GetDataSet(intNumero). The result is a dataset rather than
        ' a single row, so callers must check whether its SortieProgEdite table contains any rows.
        Try
            Dim strSelect As String

            strSelect = "SELECT [Numero], " & _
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

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' The Integer argument is bound as @Numero, and its SQL type is inferred by
                    ' AddWithValue.
                    scCommand.Parameters.AddWithValue("@Numero", intNumero)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecord = New clsDsSortieProgEdite
                        sdaAdapter.Fill(GetRecord, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapped message names GetRecord, so errors from this method can be told apart
            ' from those of GetDataSet.
            Throw New ApplicationException("clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Obtient un dataset d'un enregistrement de la table SortieProgEdite qui match avec la cle primaire
    ''' </summary>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite
        ' Builds the same equality-only WHERE clause as the ParamArray GetDataSet. Nothing limits
        ' the result to one row: every row matching all the parameters is returned.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim strlWhere As New List(Of String)

            strSelect = "SELECT [Numero], " & _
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

            ' Complete SELECT statement
            For Each spParam In aspParams
                ' A name without the leading '@' is refused here. The general Catch then wraps
                ' that refusal again.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, "@Numero" becomes "[Numero] = @Numero"; the column name is the
                ' parameter name without its '@'.
                strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters, no WHERE is added, and the dataset receives the entire table.
            If strlWhere.Count > 0 Then strSelect &= " WHERE " & Join(strlWhere.ToArray, " AND ")

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecord = New clsDsSortieProgEdite
                        sdaAdapter.Fill(GetRecord, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Obtient un dataset d'un enregistrement de la table SortieProgEdite qui match avec la cle primaire
    ''' </summary>
    ''' <returns>Un <b>dataset</b> de type <b>DsSortieProgEdite</b></returns>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite
        ' Applies the GetRecordLike filtering rule: String-valued parameters are compared with
        ' LIKE and all others with "=". Several rows can be returned when a wildcard pattern
        ' matches more than one.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim strlWhere As New List(Of String)

            strSelect = "SELECT [Numero], " & _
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

            ' Complete SELECT statement
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only a runtime String value switches the comparison to LIKE; a DBNull or numeric
                ' value stays an equality test.
                If TypeOf spParam.Value Is String Then
                    strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' The clauses are AND-joined, so a LIKE filter and an equality filter must both hold
            ' for a row to be returned.
            If strlWhere.Count > 0 Then strSelect &= " WHERE " & Join(strlWhere.ToArray, " AND ")

            ' Execute SELECT statement
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsSortieProgEdite
                        sdaAdapter.Fill(GetRecordLike, "SortieProgEdite")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors are wrapped with the GetRecord prefix and keep the original exception as
            ' InnerException.
            Throw New ApplicationException("clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataRow"

    ''' <summary>
    ''' Obtient un DataRow du type clsDrSortieProgEdite
    ''' </summary>
    ''' <param name="scConnection">Une connexion sans transaction en cours (avec une SqlTransaction, utiliser la surcharge qui prend stTransaction)</param>
    ''' <returns>Un <b>DataRow</b> du type <b>clsDrSortieProgEdite</b></returns>
    ''' <remarks>Les enregistrements sont obtenus en utilisant une connexion passee en parametre</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDrSortieProgEdite
        ' Starts as Nothing, so an empty table makes the function return Nothing instead of
        ' failing.
        Dim drDataRow As clsDrSortieProgEdite = Nothing
        ' There is no WHERE and no ORDER BY. The whole table is read and only its first row is
        ' kept, and which row comes first is left to the server.
        Try
            Dim strSelect As String

            ' Construit l'instruction SELECT
            strSelect = "SELECT [Numero], " & _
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

            ' The caller's connection is used but not disposed here. If it is closed, Fill opens
            ' it and closes it again; if it is already open, it stays open for the caller.
            Using cmdCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                    ' A new typed table is filled on each call, so no rows from an earlier call
                    ' can be returned.
                    Using dtDataTable As New clsDtSortieProgEdite
                        sdaAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            ' Only the first row is kept, and any further rows are discarded with
                            ' the table.
                            drDataRow = dtDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The error is wrapped with the GetDataRow prefix, and the original exception is kept
            ' as InnerException.
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
        ' Reached only when no exception was raised; the value is either the first row or Nothing.
        Return drDataRow
    End Function

    ''' <summary>
    ''' Obtient un DataRow du type clsDrSortieProgEdite
    ''' </summary>
    ''' <param name="scConnection">Une connexion sans transaction en cours (avec une SqlTransaction, utiliser la surcharge qui prend stTransaction)</param>
    ''' <returns>Un <b>DataRow</b> du type <b>clsDrSortieProgEdite</b></returns>
    ''' <remarks>Les enregistrements sont obtenus en utilisant une connexion et des parametres passes en parametres</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrSortieProgEdite
        ' Starts as Nothing, so a filter that matches no row returns Nothing.
        Dim drDataRow As clsDrSortieProgEdite = Nothing
        ' Builds the equality-only WHERE clause from the caller's parameters and runs it on the
        ' caller's connection. The method returns the first matching row. If several rows match,
        ' the one returned depends on the order the server produces, since no ORDER BY is given.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim strlWhere As New List(Of String)

            ' Construit l'instruction SELECT
            strSelect = "SELECT [Numero], " & _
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

            ' Complete SELECT statement
            For Each spParam In aspParams
                ' The '@' prefix is required because the name serves both as the column source and
                ' as the placeholder. A missing prefix raises an exception, which the outer Catch
                ' wraps.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, "@Numero" with value 7 becomes "[Numero] = @Numero", selecting rows
                ' whose Numero is 7.
                strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters this overload behaves like GetDataRow(scConnection), returning
            ' the table's first row.
            If strlWhere.Count > 0 Then strSelect &= " WHERE " & Join(strlWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The caller's own parameter objects are attached to this command.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtSortieProgEdite
                        sdaAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            ' Any rows after the first are dropped, and Nothing remains when the
                            ' filter matched nothing.
                            drDataRow = dtDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
        Return drDataRow
    End Function

    ''' <summary>
    ''' Obtient un DataRow du type clsDrSortieProgEdite
    ''' </summary>
    ''' <param name="scConnection">Une connexion sans transaction en cours (avec une SqlTransaction, utiliser la surcharge qui prend stTransaction)</param>
    ''' <returns>Un <b>DataRow</b> du type <b>clsDrSortieProgEdite</b></returns>
    ''' <remarks>Les enregistrements sont obtenus en utilisant une connexion et des parametres passes en parametres</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrSortieProgEdite
        ' Same as the ParamArray GetDataRow, except that String-valued parameters are compared
        ' with LIKE. The caller can therefore look up the first row whose column matches a
        ' wildcard pattern.
        Dim drDataRow As clsDrSortieProgEdite = Nothing
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim strlWhere As New List(Of String)

            ' Construit l'instruction SELECT
            strSelect = "SELECT [Numero], " & _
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

            ' Complete SELECT statement
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The runtime type of Value decides the comparison: String gives LIKE, and
                ' anything else, including DBNull and Nothing, gives "=".
                If TypeOf spParam.Value Is String Then
                    strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    strlWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With zero parameters no WHERE is added, and the first row of the whole table is
            ' returned.
            If strlWhere.Count > 0 Then strSelect &= " WHERE " & Join(strlWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtSortieProgEdite
                        sdaAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            ' With a wildcard pattern many rows may match, but only the first one
                            ' returned by the server is kept.
                            drDataRow = dtDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapped message uses the GetDataRow prefix, and the original exception is kept
            ' as InnerException.
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
        Return drDataRow
    End Function

    ''' <summary>
    ''' Obtient un DataRow du type clsDrSortieProgEdite
    ''' </summary>
    ''' <param name="scConnection">Une connexion sans transaction en cours (avec une SqlTransaction, utiliser la surcharge qui prend stTransaction)</param>
    ''' <param name="intNumero">Donnee d'origine: @Numero</param>
    ''' <returns>Un <b>DataRow</b> du type <b>clsDrSortieProgEdite</b></returns>
    ''' <remarks>Les enregistrements sont obtenus en utilisant une connexion passee en parametre</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal intNumero As Integer) As clsDrSortieProgEdite
        ' Starts as Nothing, so an unknown Numero makes the function return Nothing.
        Dim drDataRow As clsDrSortieProgEdite = Nothing
        ' Filters on Numero through a bound @Numero parameter on the caller's connection, and
        ' returns the first row of the result or Nothing.
        Try
            Dim strSelect As String

            ' Construit l'instruction SELECT
            strSelect = "SELECT [Numero], " & _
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

            Using cmdCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' AddWithValue infers an int SQL type from the Integer argument.
                cmdCommand.Parameters.AddWithValue("@Numero", intNumero)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                    Using dtDataTable As New clsDtSortieProgEdite
                        sdaAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            ' If several rows share the same Numero, only the first returned by
                            ' the server is kept.
                            drDataRow = dtDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortieProgEdite.GetDataRow: Error retrieving data from table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
        ' A successful lookup returns the row; an unmatched Numero returns Nothing, while a
        ' failure raises an ApplicationException.
        Return drDataRow
    End Function

#End Region

#End Region

End Class
