' Runs SELECT queries against the Sortie table that always return the same 21 columns, Numero
' through Nom_article20, and hands the result back as a clsDsSortie data set, a clsDtSortie table
' or a single clsDrSortie row. Filters come either from one Numero value or from SqlParameter
' objects whose names, minus the leading '@', serve as column names and are joined with AND. The
' Like variants compare string values with LIKE. The Sort variants append caller-supplied ORDER BY
' text only after ValidateOrderBy accepts it. The data-set methods open and close their own
' connection from g_strConnectionStringArticleSortie, the row and table methods run on a
' connection the caller passes in, and every query method rethrows ThreadAbortException unchanged
' and wraps any other failure in an ApplicationException whose InnerException is the original.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbSortie
    ''' <summary>
    ''' Throws ApplicationException on a mismatch. The Sort methods call it inside their own Try
    ''' blocks, so callers get that exception as the InnerException of the method's
    ''' ApplicationException rather than directly. It is the only guard on the ORDER BY text, which
    ''' is put into the SQL as is, while filter values travel as parameters.
    ''' </summary>
    Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)
        ' Each comma-separated item must be a column name, plain or in square brackets and
        ' optionally qualified with periods, followed by an optional ASC or DESC.
        ' "[Numero] DESC, [Nom_article1]" passes, while anything with a quote, semicolon,
        ' parenthesis or hyphen throws. Nothing skips the check entirely, and an empty string
        ' matches the pattern.
        If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*((\[\w+\]|\w+)(\.(\[\w+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[\w+\]|\w+)(\.(\[\w+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
    End Sub

    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrFilter As New List(Of String)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Dim lparam As SqlParameter
            For Each lparam In aspParams
                ' The '@' is required because the same name is both the placeholder and, after
                ' trimming, the column. A name "Numero" would yield "[Numero] = Numero", comparing
                ' the column with itself and matching every non-null row. One bad name aborts the
                ' call before any connection is opened.
                If Not lparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lparam.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name, so "@Numero" gives the column text
                ' "Numero". A parameter whose value is DBNull produces an "= NULL" test, which
                ' matches no rows under the usual ANSI_NULLS setting.
                lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] = " & lparam.ParameterName)
            Next lparam

            ' Conditions are combined only with AND, so an OR search cannot be expressed through
            ' the parameters.
            If lstrFilter.Count > 0 Then lstrSQL &= " WHERE " & Join(lstrFilter.ToArray(), " AND ")

            ' The connection is closed explicitly after the fill and again by the Using block, so
            ' it is released even when Open or Fill throws.
            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    ' The caller's own SqlParameter objects are attached to the command. The
                    ' placeholders above match them one for one because both come from the same
                    ' array.
                    lcmPrimary.Parameters.AddRange(aspParams)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        ' Assigning to the function name sets the return value. The "Sortie"
                        ' argument to Fill makes the adapter load into a data set table of that
                        ' name instead of the default "Table".
                        GetDataSet = New clsDsSortie
                        ldaPrimary.Fill(GetDataSet, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Rethrowing ThreadAbortException first keeps it out of the general handler below, so
            ' a thread abort is never reported as an ApplicationException.
            Throw

        Catch ex As Exception
            ' Only ex.Message is copied into the text; the full original exception, including its
            ' stack trace, stays reachable through InnerException.
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrFilter As New List(Of String)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Dim lparam As SqlParameter
            For Each lparam In aspParams
                If Not lparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lparam.ParameterName)
                End If
                lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] = " & lparam.ParameterName)
            Next lparam

            If lstrFilter.Count > 0 Then lstrSQL &= " WHERE " & Join(lstrFilter.ToArray(), " AND ")
            ' Validation must come before the append because strOrderBy goes into the SQL text
            ' verbatim. Nothing and whitespace both pass validation and are then skipped by the
            ' next line, so no empty "ORDER BY" is ever produced.
            ValidateOrderBy(strOrderBy)
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then lstrSQL &= " ORDER BY " & strOrderBy
            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    lcmPrimary.Parameters.AddRange(aspParams)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        GetDataSetSort = New clsDsSortie
                        ldaPrimary.Fill(GetDataSetSort, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrFilter As New List(Of String)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Dim lparam As SqlParameter
            For Each lparam In aspParams
                If Not lparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lparam.ParameterName)
                End If

                ' TypeOf on Nothing is False, so a parameter whose Value was never set falls to
                ' the "=" branch.
                If TypeOf (lparam.Value) Is String Then
                    lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] LIKE " & lparam.ParameterName)
                Else
                    lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] = " & lparam.ParameterName)
                End If
            Next lparam

            If lstrFilter.Count > 0 Then lstrSQL &= " WHERE " & Join(lstrFilter.ToArray(), " AND ")

            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    lcmPrimary.Parameters.AddRange(aspParams)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        GetDataSetLike = New clsDsSortie
                        ldaPrimary.Fill(GetDataSetLike, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrFilter As New List(Of String)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Dim lparam As SqlParameter
            For Each lparam In aspParams
                If Not lparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lparam.ParameterName)
                End If

                If TypeOf (lparam.Value) Is String Then
                    lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] LIKE " & lparam.ParameterName)
                Else
                    lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] = " & lparam.ParameterName)
                End If
            Next lparam

            If lstrFilter.Count > 0 Then lstrSQL &= " WHERE " & Join(lstrFilter.ToArray(), " AND ")
            ' Validation runs after the WHERE clause is built but before any connection is opened,
            ' so a rejected ORDER BY costs no round trip to the server.
            ValidateOrderBy(strOrderBy)
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then lstrSQL &= " ORDER BY " & strOrderBy
            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    lcmPrimary.Parameters.AddRange(aspParams)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        GetDataSetLikeSort = New clsDsSortie
                        ldaPrimary.Fill(GetDataSetLikeSort, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters on a single Numero. AddWithValue infers an int SQL type from the Int32 argument. A
    ''' call like GetDataSet(5) binds here rather than to the ParamArray overload, because 5 is not
    ''' a SqlParameter. When no row has that Numero, the data set still holds an empty Sortie table
    ''' rather than being Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal intNumero As Int32) As clsDsSortie
        Try
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @" & _
                "Numero"

            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    lcmPrimary.Parameters.AddWithValue("@Numero", intNumero)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        GetDataSet = New clsDsSortie
                        ldaPrimary.Fill(GetDataSet, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal intNumero As Int32) As clsDsSortie
        Try
            ValidateOrderBy(strOrderBy)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @" & _
                "Numero" & If(Not String.IsNullOrWhiteSpace(strOrderBy), " ORDER BY " & strOrderBy, "")

            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    lcmPrimary.Parameters.AddWithValue("@Numero", intNumero)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        GetDataSetSort = New clsDsSortie
                        ldaPrimary.Fill(GetDataSetSort, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query with the same single parameter as GetDataSet(Int32) and returns the same
    ''' kind of data set. Only the method name in the error text differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal intNumero As Integer) As clsDsSortie
        Try
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @" & _
                "Numero"

            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    lcmPrimary.Parameters.AddWithValue("@Numero", intNumero)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        GetRecord = New clsDsSortie
                        ldaPrimary.Fill(GetRecord, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Despite the name, this can return many rows: it uses the same AND-joined equality filter as
    ''' the ParamArray GetDataSet, and with no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrFilter As New List(Of String)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Dim lparam As SqlParameter
            For Each lparam In aspParams
                If Not lparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lparam.ParameterName)
                End If
                lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] = " & lparam.ParameterName)
            Next lparam

            If lstrFilter.Count > 0 Then lstrSQL &= " WHERE " & Join(lstrFilter.ToArray(), " AND ")

            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    lcmPrimary.Parameters.AddRange(aspParams)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        GetRecord = New clsDsSortie
                        ldaPrimary.Fill(GetRecord, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same LIKE-for-strings, equals-otherwise filter as GetDataSetLike, with GetRecord in the
    ''' error text.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrFilter As New List(Of String)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Dim lparam As SqlParameter
            For Each lparam In aspParams
                If Not lparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lparam.ParameterName)
                End If

                If TypeOf (lparam.Value) Is String Then
                    lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] LIKE " & lparam.ParameterName)
                Else
                    lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] = " & lparam.ParameterName)
                End If
            Next lparam

            If lstrFilter.Count > 0 Then lstrSQL &= " WHERE " & Join(lstrFilter.ToArray(), " AND ")

            Using lcnPrimary As New SqlConnection(g_strConnectionStringArticleSortie)
                lcnPrimary.Open()
                Using lcmPrimary As New SqlCommand(lstrSQL, lcnPrimary)
                    lcmPrimary.Parameters.AddRange(aspParams)
                    Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                        GetRecordLike = New clsDsSortie
                        ldaPrimary.Fill(GetRecordLike, "Sortie")
                    End Using
                End Using
                lcnPrimary.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs on the caller's connection and neither opens nor closes it itself. SqlDataAdapter.Fill
    ''' opens a closed connection for the call and closes it again, and leaves an already open one
    ''' open. The whole table is read only to return its first row, or Nothing when the table is
    ''' empty. With no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrSortie
        ' Set before the Try so that an empty result yields Nothing, since the assignment inside
        ' runs only when a row exists.
        GetDataRow = Nothing
        Try
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Using lcmPrimary As New SqlCommand(lstrSQL, scConnection)
                Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                    Using ldtPrimary As New clsDtSortie
                        ldaPrimary.Fill(ldtPrimary)
                        ' Only Rows(0) is handed out; any further rows loaded by Fill are not
                        ' returned.
                        If ldtPrimary.Rows.Count > 0 Then GetDataRow = ldtPrimary.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Applies the same AND-joined equality filter as the ParamArray GetDataSet, on the caller's
    ''' connection, and returns the first matching row or Nothing. When several rows match, which
    ''' one comes first is not fixed, because the query has no ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrSortie
        GetDataRow = Nothing
        Try
            Dim lstrFilter As New List(Of String)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Dim lparam As SqlParameter
            For Each lparam In aspParams
                If Not lparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lparam.ParameterName)
                End If
                lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] = " & lparam.ParameterName)
            Next lparam

            If lstrFilter.Count > 0 Then lstrSQL &= " WHERE " & Join(lstrFilter.ToArray(), " AND ")

            Using lcmPrimary As New SqlCommand(lstrSQL, scConnection)
                ' The caller's parameter objects are attached to this command, and their names
                ' were checked above to match the placeholders.
                lcmPrimary.Parameters.AddRange(aspParams)
                Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                    Using ldtPrimary As New clsDtSortie
                        ldaPrimary.Fill(ldtPrimary)
                        If ldtPrimary.Rows.Count > 0 Then GetDataRow = ldtPrimary.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrSortie
        GetDataRowLike = Nothing
        Try
            Dim lstrFilter As New List(Of String)
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Dim lparam As SqlParameter
            For Each lparam In aspParams
                If Not lparam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lparam.ParameterName)
                End If

                If TypeOf (lparam.Value) Is String Then
                    lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] LIKE " & lparam.ParameterName)
                Else
                    lstrFilter.Add("[" & lparam.ParameterName.Trim("@"c) & "] = " & lparam.ParameterName)
                End If
            Next lparam

            If lstrFilter.Count > 0 Then lstrSQL &= " WHERE " & Join(lstrFilter.ToArray(), " AND ")

            Using lcmPrimary As New SqlCommand(lstrSQL, scConnection)
                lcmPrimary.Parameters.AddRange(aspParams)
                Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                    Using ldtPrimary As New clsDtSortie
                        ldaPrimary.Fill(ldtPrimary)
                        If ldtPrimary.Rows.Count > 0 Then GetDataRowLike = ldtPrimary.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up one Numero on the caller's connection and returns that row, or Nothing when no row
    ''' has it. If several rows shared a Numero, only the first returned by the server would come
    ''' back.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal intNumero As Int32) As clsDrSortie
        GetDataRow = Nothing
        Try
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie] WHERE [Numero] = @" & _
                "Numero"

            Using lcmPrimary As New SqlCommand(lstrSQL, scConnection)
                ' The placeholder "@Numero" is split across two string pieces above, but the
                ' concatenated SQL contains it whole, matching the name given here.
                lcmPrimary.Parameters.AddWithValue("@Numero", intNumero)
                Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                    Using ldtPrimary As New clsDtSortie
                        ldaPrimary.Fill(ldtPrimary)
                        If ldtPrimary.Rows.Count > 0 Then GetDataRow = ldtPrimary.Rows(0)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataRow: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole Sortie table as a new clsDtSortie. An empty table gives a table with no
    ''' rows rather than Nothing. Connection handling is the same as in GetDataRow: Fill opens and
    ''' closes a closed connection and leaves an open one open.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtSortie
        Try
            Dim lstrSQL As String = "SELECT [Numero], [Nom_article1], [Nom_article2], " & _
                "[Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], " & _
                "[Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], " & _
                "[Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], " & _
                "[Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], " & _
                "[Nom_article19], [Nom_article20] FROM [Sortie]"

            Using lcmPrimary As New SqlCommand(lstrSQL, scConnection)
                Using ldaPrimary As New SqlDataAdapter(lcmPrimary)
                    ' Unlike the row methods, the table is not in a Using block, because it is the
                    ' return value and must stay usable after the method ends. The caller owns it
                    ' from here.
                    GetDataTable = New clsDtSortie
                    ldaPrimary.Fill(GetDataTable)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table " & _
                """Sortie"": " & ex.Message, ex)
        End Try
    End Function

End Class
