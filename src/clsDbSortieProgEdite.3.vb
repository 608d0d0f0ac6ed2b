' Writes new values into rows of the SortieProgEdite table, choosing the rows by their Numero
' value, through six Update overloads that differ on two axes. The first axis is who owns the
' connection: the method opens its own from g_strConnectionStringArticleSortie, uses a caller's
' already-open connection, or uses a caller's connection together with a transaction. The second
' is which columns are set: either all twenty Nom_article columns from fixed string arguments, or
' only the columns named by caller-supplied SqlParameter objects, with the SET list built from
' their names. Every overload wraps failures in ApplicationException, except ThreadAbortException,
' and none keeps state between calls.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbSortieProgEdite

#Region "Update"

    ''' <summary>
    ''' Updates a record in the "SortieProgEdite" table.
    ''' </summary>
    ''' <param name="intNumero">A Int32 value, the original value of the Numero column.</param>
    ''' <param name="strNom_article1">A String value.</param>
    ''' <param name="strNom_article2">A String value.</param>
    ''' <param name="strNom_article3">A String value.</param>
    ''' <param name="strNom_article4">A String value.</param>
    ''' <param name="strNom_article5">A String value.</param>
    ''' <param name="strNom_article6">A String value.</param>
    ''' <param name="strNom_article7">A String value.</param>
    ''' <param name="strNom_article8">A String value.</param>
    ''' <param name="strNom_article9">A String value.</param>
    ''' <param name="strNom_article10">A String value.</param>
    ''' <param name="strNom_article11">A String value.</param>
    ''' <param name="strNom_article12">A String value.</param>
    ''' <param name="strNom_article13">A String value.</param>
    ''' <param name="strNom_article14">A String value.</param>
    ''' <param name="strNom_article15">A String value.</param>
    ''' <param name="strNom_article16">A String value.</param>
    ''' <param name="strNom_article17">A String value.</param>
    ''' <param name="strNom_article18">A String value.</param>
    ''' <param name="strNom_article19">A String value.</param>
    ''' <param name="strNom_article20">A String value.</param>
    ''' <remarks>Uses the global ConnectionStringArticleSortie for the database connection. This function automatically handles opening and closing the connection.</remarks>
    Friend Shared Sub Update( _
      ByVal intNumero As Integer, _
      ByVal strNom_article1 As String, _
      ByVal strNom_article2 As String, _
      ByVal strNom_article3 As String, _
      ByVal strNom_article4 As String, _
      ByVal strNom_article5 As String, _
      ByVal strNom_article6 As String, _
      ByVal strNom_article7 As String, _
      ByVal strNom_article8 As String, _
      ByVal strNom_article9 As String, _
      ByVal strNom_article10 As String, _
      ByVal strNom_article11 As String, _
      ByVal strNom_article12 As String, _
      ByVal strNom_article13 As String, _
      ByVal strNom_article14 As String, _
      ByVal strNom_article15 As String, _
      ByVal strNom_article16 As String, _
      ByVal strNom_article17 As String, _
      ByVal strNom_article18 As String, _
      ByVal strNom_article19 As String, _
      ByVal strNom_article20 As String)

        ' The statement always assigns all twenty Nom_article columns, so a caller changing one
        ' column must still pass the current values of the other nineteen; any argument left as
        ' Nothing overwrites its column with NULL. Numero appears only in the WHERE clause and is
        ' never changed.
        Dim strSQL As String = "UPDATE [SortieProgEdite] SET [Nom_article1] = @Nom_article1, [Nom_article2] = @Nom_article2, [Nom_article3] = @Nom_article3, [Nom_article4] = @Nom_article4, [Nom_article5] = @Nom_article5, [Nom_article6] = @Nom_article6, [Nom_article7] = @Nom_article7, [Nom_article8] = @Nom_article8, [Nom_article9] = @Nom_article9, [Nom_article10] = @Nom_article10, [Nom_article11] = @Nom_article11, [Nom_article12] = @Nom_article12, [Nom_article13] = @Nom_article13, [Nom_article14] = @Nom_article14, [Nom_article15] = @Nom_article15, [Nom_article16] = @Nom_article16, [Nom_article17] = @Nom_article17, [Nom_article18] = @Nom_article18, [Nom_article19] = @Nom_article19, [Nom_article20] = @Nom_article20 WHERE [Numero] = @Numero"

        ' The Try begins before the connection is created, so a bad connection string or an
        ' unreachable server is reported through the same wrapped ApplicationException as a
        ' failing UPDATE.
        Try


            ' This overload owns the connection: it is built from the module-level
            ' g_strConnectionStringArticleSortie and disposed when the Using block ends, whether
            ' the update succeeded or threw.
            Using scConnection As New SqlConnection(g_strConnectionStringArticleSortie)

                ' Opening must come before the command runs, because ExecuteNonQuery on a closed
                ' connection throws InvalidOperationException.
                scConnection.Open()
                ' The command carries no transaction, so the UPDATE commits on its own as soon as
                ' it runs.
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Parameters are matched to the SQL text by name, not by position, so adding
                    ' @Numero first has no effect on the result; the Int type sends intNumero as a
                    ' 32-bit integer.
                    scCommand.Parameters.Add("@Numero", System.Data.SqlDbType.Int).Value = intNumero

                    ' Each Nom_article argument follows one rule: Nothing becomes SQL NULL, while
                    ' any other string, including a zero-length one, is stored as given. For
                    ' example, passing "A" as the first argument and Nothing as the second sets
                    ' Nom_article1 to 'A' and Nom_article2 to NULL.
                    If strNom_article1 Is Nothing Then
                        ' DBNull.Value is used rather than Nothing because SqlClient treats a
                        ' parameter whose Value is Nothing as not supplied, and the server then
                        ' rejects the statement for a missing @Nom_article1.
                        scCommand.Parameters.Add("@Nom_article1", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' No Size is given, so SqlClient derives the NVarChar length from each
                        ' string; a value longer than the column allows fails on the server and
                        ' surfaces as the wrapped exception.
                        scCommand.Parameters.Add("@Nom_article1", System.Data.SqlDbType.NVarChar).Value = strNom_article1
                    End If

                    ' Parameters 2 through 20 repeat the same Nothing-to-DBNull mapping; each name
                    ' here must match its placeholder in strSQL exactly, or the server reports an
                    ' undeclared variable.
                    If strNom_article2 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article2", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article2", System.Data.SqlDbType.NVarChar).Value = strNom_article2
                    End If

                    If strNom_article3 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article3", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article3", System.Data.SqlDbType.NVarChar).Value = strNom_article3
                    End If

                    If strNom_article4 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article4", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article4", System.Data.SqlDbType.NVarChar).Value = strNom_article4
                    End If

                    If strNom_article5 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article5", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article5", System.Data.SqlDbType.NVarChar).Value = strNom_article5
                    End If

                    If strNom_article6 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article6", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article6", System.Data.SqlDbType.NVarChar).Value = strNom_article6
                    End If

                    If strNom_article7 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article7", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article7", System.Data.SqlDbType.NVarChar).Value = strNom_article7
                    End If

                    If strNom_article8 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article8", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article8", System.Data.SqlDbType.NVarChar).Value = strNom_article8
                    End If

                    If strNom_article9 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article9", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article9", System.Data.SqlDbType.NVarChar).Value = strNom_article9
                    End If

                    If strNom_article10 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article10", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article10", System.Data.SqlDbType.NVarChar).Value = strNom_article10
                    End If

                    If strNom_article11 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article11", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article11", System.Data.SqlDbType.NVarChar).Value = strNom_article11
                    End If

                    If strNom_article12 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article12", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article12", System.Data.SqlDbType.NVarChar).Value = strNom_article12
                    End If

                    If strNom_article13 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article13", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article13", System.Data.SqlDbType.NVarChar).Value = strNom_article13
                    End If

                    If strNom_article14 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article14", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article14", System.Data.SqlDbType.NVarChar).Value = strNom_article14
                    End If

                    If strNom_article15 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article15", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article15", System.Data.SqlDbType.NVarChar).Value = strNom_article15
                    End If

                    If strNom_article16 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article16", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article16", System.Data.SqlDbType.NVarChar).Value = strNom_article16
                    End If

                    If strNom_article17 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article17", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article17", System.Data.SqlDbType.NVarChar).Value = strNom_article17
                    End If

                    If strNom_article18 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article18", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article18", System.Data.SqlDbType.NVarChar).Value = strNom_article18
                    End If

                    If strNom_article19 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article19", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article19", System.Data.SqlDbType.NVarChar).Value = strNom_article19
                    End If

                    ' This is the last of the twenty; after this block the collection holds
                    ' twenty-one parameters, one for each placeholder in strSQL.
                    If strNom_article20 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article20", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article20", System.Data.SqlDbType.NVarChar).Value = strNom_article20
                    End If

                    ' The affected-row count returned here is discarded, so a Numero that matches
                    ' no row leaves the table unchanged without raising any error, and a Numero
                    ' shared by several rows updates all of them.
                    scCommand.ExecuteNonQuery()

                End Using
                ' This close runs only on success; if ExecuteNonQuery throws, disposal at the end
                ' of the Using block still closes the connection.
                scConnection.Close()
            End Using


        Catch exc As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not hidden inside an
            ' ApplicationException.
            Throw
        Catch exc As Exception
            ' Any other failure, from SQL or from the connection, is wrapped with a message naming
            ' this method and table; the original exception stays reachable through
            ' InnerException.
            Throw New System.ApplicationException( _
                "clsDbSortieProgEdite.Update: Error updating record in table ""SortieProgEdite"": " & exc.Message, exc)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "SortieProgEdite" table.
    ''' </summary>
    ''' <param name="intNumero">A Int32 value, the original value of the Numero column.</param>
    ''' <param name="aspParams">One or more System.Data.SqlClient.SqlParameter object.</param>
    ''' <remarks>Uses the global ConnectionStringArticleSortie for the database connection. This function automatically handles opening and closing the connection.</remarks>
    Friend Shared Sub Update( _
      ByVal intNumero As Integer, _
      ByVal ParamArray aspParams() As SqlParameter)

        ' The text is assembled only after every supplied parameter name has been checked, because
        ' the names themselves become the column list.
        Dim strSQL As String
        ' Holds one "[column] = @name" fragment per supplied parameter, in the order the caller
        ' passed them.
        Dim strItems As New List(Of String)

        Try

            ' Through the ParamArray, callers can pass any number of parameters; each one both
            ' names a column and carries its value, so this overload updates only the listed
            ' columns and leaves every other column of the row as it was.
            For Each spParam As SqlParameter In aspParams
                ' A name without the leading @ could not serve as a placeholder in the SQL text,
                ' so it is rejected before anything reaches the database.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This exception is thrown inside the Try, so the generic handler below
                    ' catches it and wraps it again; the caller sees an outer ApplicationException
                    ' whose InnerException carries this message.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The column name is the parameter name with its leading @ characters removed.
                    ' For "@Nom_article3" the fragment is "[Nom_article3] = @Nom_article3".
                    ' TrimStart removes every leading @, so "@@Nom_article3" would give the column
                    ' [Nom_article3] while keeping @@Nom_article3 as the placeholder.
                    strItems.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With parameters named @Nom_article1 and @Nom_article2 the text becomes "UPDATE
            ' [SortieProgEdite] SET [Nom_article1] = @Nom_article1, [Nom_article2] = @Nom_article2
            ' WHERE [Numero] = @Numero". With no parameters the SET list is empty, the server
            ' rejects the statement, and the caller gets the wrapped exception.
            strSQL = "UPDATE [SortieProgEdite] SET " & String.Join(", ", strItems.ToArray()) & " WHERE [Numero] = @Numero"

            ' The connection is opened only after the SQL text is built, so a misnamed parameter
            ' is rejected without any round trip to the server.
            Using scConnection As New SqlConnection(g_strConnectionStringArticleSortie)

                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The key is always bound here from intNumero, so which row is selected does
                    ' not depend on the caller's parameters.
                    scCommand.Parameters.Add("@Numero", System.Data.SqlDbType.Int).Value = intNumero
                    ' The caller's parameter objects are attached as they are, with their own
                    ' types, sizes and values; SqlClient allows a SqlParameter to belong to only
                    ' one command's collection at a time, so these objects cannot be attached to
                    ' another command while this one holds them.
                    scCommand.Parameters.AddRange(aspParams)
                    ' As in the fixed-column overload, the returned row count is ignored, so an
                    ' unmatched Numero is not reported.
                    scCommand.ExecuteNonQuery()
                End Using
                ' Explicit close on the success path; the Using disposal covers the failure path.
                scConnection.Close()

            End Using


        Catch exc As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped, matching the other overloads.
            Throw
        Catch exc As Exception
            ' The wrapped message is the same text in every overload, so the message alone does
            ' not show which overload failed; the stack trace does.
            Throw New System.ApplicationException( _
                "clsDbSortieProgEdite.Update: Error updating record in table ""SortieProgEdite"": " & exc.Message, exc)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "SortieProgEdite" table.
    ''' </summary>
    ''' <param name="scConnection">A System.Data.SqlClient.SqlConnection.</param>
    ''' <param name="intNumero">A Int32 value, the original value of the Numero column.</param>
    ''' <param name="strNom_article1">A String value.</param>
    ''' <param name="strNom_article2">A String value.</param>
    ''' <param name="strNom_article3">A String value.</param>
    ''' <param name="strNom_article4">A String value.</param>
    ''' <param name="strNom_article5">A String value.</param>
    ''' <param name="strNom_article6">A String value.</param>
    ''' <param name="strNom_article7">A String value.</param>
    ''' <param name="strNom_article8">A String value.</param>
    ''' <param name="strNom_article9">A String value.</param>
    ''' <param name="strNom_article10">A String value.</param>
    ''' <param name="strNom_article11">A String value.</param>
    ''' <param name="strNom_article12">A String value.</param>
    ''' <param name="strNom_article13">A String value.</param>
    ''' <param name="strNom_article14">A String value.</param>
    ''' <param name="strNom_article15">A String value.</param>
    ''' <param name="strNom_article16">A String value.</param>
    ''' <param name="strNom_article17">A String value.</param>
    ''' <param name="strNom_article18">A String value.</param>
    ''' <param name="strNom_article19">A String value.</param>
    ''' <param name="strNom_article20">A String value.</param>
    ''' <remarks>This function will leave your connection open. You should handle closing the connection in the calling code.</remarks>
    Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
      ByVal intNumero As Integer, _
      ByVal strNom_article1 As String, _
      ByVal strNom_article2 As String, _
      ByVal strNom_article3 As String, _
      ByVal strNom_article4 As String, _
      ByVal strNom_article5 As String, _
      ByVal strNom_article6 As String, _
      ByVal strNom_article7 As String, _
      ByVal strNom_article8 As String, _
      ByVal strNom_article9 As String, _
      ByVal strNom_article10 As String, _
      ByVal strNom_article11 As String, _
      ByVal strNom_article12 As String, _
      ByVal strNom_article13 As String, _
      ByVal strNom_article14 As String, _
      ByVal strNom_article15 As String, _
      ByVal strNom_article16 As String, _
      ByVal strNom_article17 As String, _
      ByVal strNom_article18 As String, _
      ByVal strNom_article19 As String, _
      ByVal strNom_article20 As String)

        ' This is the same twenty-column statement as in the self-connecting overload; only the
        ' connection handling differs.
        Dim strSQL As String = "UPDATE [SortieProgEdite] SET [Nom_article1] = @Nom_article1, [Nom_article2] = @Nom_article2, [Nom_article3] = @Nom_article3, [Nom_article4] = @Nom_article4, [Nom_article5] = @Nom_article5, [Nom_article6] = @Nom_article6, [Nom_article7] = @Nom_article7, [Nom_article8] = @Nom_article8, [Nom_article9] = @Nom_article9, [Nom_article10] = @Nom_article10, [Nom_article11] = @Nom_article11, [Nom_article12] = @Nom_article12, [Nom_article13] = @Nom_article13, [Nom_article14] = @Nom_article14, [Nom_article15] = @Nom_article15, [Nom_article16] = @Nom_article16, [Nom_article17] = @Nom_article17, [Nom_article18] = @Nom_article18, [Nom_article19] = @Nom_article19, [Nom_article20] = @Nom_article20 WHERE [Numero] = @Numero"

        ' Here the Try covers only building and running the command, since the connection is
        ' neither created nor opened in this method.
        Try


            ' The caller's connection must already be open, and it stays open afterwards. The
            ' command is created without a transaction, so if the caller has begun a transaction
            ' on this connection, SqlClient refuses to execute it; the overload taking
            ' stTransaction is the one for that case.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@Numero", System.Data.SqlDbType.Int).Value = intNumero

                ' Nothing again maps to NULL, so calling with only some arguments set clears every
                ' other Nom_article column on the matched row.
                If strNom_article1 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article1", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article1", System.Data.SqlDbType.NVarChar).Value = strNom_article1
                End If

                If strNom_article2 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article2", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article2", System.Data.SqlDbType.NVarChar).Value = strNom_article2
                End If

                If strNom_article3 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article3", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article3", System.Data.SqlDbType.NVarChar).Value = strNom_article3
                End If

                If strNom_article4 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article4", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article4", System.Data.SqlDbType.NVarChar).Value = strNom_article4
                End If

                If strNom_article5 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article5", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article5", System.Data.SqlDbType.NVarChar).Value = strNom_article5
                End If

                If strNom_article6 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article6", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article6", System.Data.SqlDbType.NVarChar).Value = strNom_article6
                End If

                If strNom_article7 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article7", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article7", System.Data.SqlDbType.NVarChar).Value = strNom_article7
                End If

                If strNom_article8 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article8", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article8", System.Data.SqlDbType.NVarChar).Value = strNom_article8
                End If

                If strNom_article9 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article9", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article9", System.Data.SqlDbType.NVarChar).Value = strNom_article9
                End If

                If strNom_article10 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article10", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article10", System.Data.SqlDbType.NVarChar).Value = strNom_article10
                End If

                If strNom_article11 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article11", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article11", System.Data.SqlDbType.NVarChar).Value = strNom_article11
                End If

                If strNom_article12 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article12", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article12", System.Data.SqlDbType.NVarChar).Value = strNom_article12
                End If

                If strNom_article13 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article13", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article13", System.Data.SqlDbType.NVarChar).Value = strNom_article13
                End If

                If strNom_article14 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article14", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article14", System.Data.SqlDbType.NVarChar).Value = strNom_article14
                End If

                If strNom_article15 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article15", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article15", System.Data.SqlDbType.NVarChar).Value = strNom_article15
                End If

                If strNom_article16 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article16", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article16", System.Data.SqlDbType.NVarChar).Value = strNom_article16
                End If

                If strNom_article17 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article17", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article17", System.Data.SqlDbType.NVarChar).Value = strNom_article17
                End If

                If strNom_article18 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article18", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article18", System.Data.SqlDbType.NVarChar).Value = strNom_article18
                End If

                If strNom_article19 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article19", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article19", System.Data.SqlDbType.NVarChar).Value = strNom_article19
                End If

                If strNom_article20 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article20", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article20", System.Data.SqlDbType.NVarChar).Value = strNom_article20
                End If

                ' The command is disposed when the Using block ends, but the connection it ran on
                ' is left in the same state the caller supplied it in.
                scCommand.ExecuteNonQuery()

            End Using


        Catch exc As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are, as in the other overloads.
            Throw
        Catch exc As Exception
            ' Failures such as a closed or unset connection are wrapped here too, so callers
            ' cannot catch InvalidOperationException directly from this method.
            Throw New System.ApplicationException( _
                "clsDbSortieProgEdite.Update: Error updating record in table ""SortieProgEdite"": " & exc.Message, exc)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "SortieProgEdite" table.
    ''' </summary>
    ''' <param name="scConnection">A System.Data.SqlClient.SqlConnection.</param>
    ''' <param name="intNumero">A Int32 value, the original value of the Numero column.</param>
    ''' <param name="aspParams">One or more System.Data.SqlClient.SqlParameter object.</param>
    ''' <remarks>This function will leave your connection open. You should handle closing the connection in the calling code.</remarks>
    Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
      ByVal intNumero As Integer, _
      ByVal ParamArray aspParams() As SqlParameter)

        ' Holds the same dynamically built statement as the self-connecting ParamArray overload,
        ' but it runs on the caller's connection.
        Dim strSQL As String
        Dim strItems As New List(Of String)

        Try

            ' Validation runs before the command exists, so one badly named parameter means no
            ' statement is sent and the caller's connection is left unused.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Passing a parameter "@Nom_article20" with value "X" produces
                    ' "[Nom_article20] = @Nom_article20", and only that column changes on the
                    ' matched row.
                    strItems.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Fragments are joined with ", " in caller order; the order affects only the text,
            ' since every assignment takes a parameter value rather than another column.
            strSQL = "UPDATE [SortieProgEdite] SET " & String.Join(", ", strItems.ToArray()) & " WHERE [Numero] = @Numero"

            ' The connection must already be open, and no transaction is attached, so this cannot
            ' run on a connection with a pending transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@Numero", System.Data.SqlDbType.Int).Value = intNumero
                ' The caller's parameters are added after @Numero; since binding is by name, their
                ' position in the collection does not matter.
                scCommand.Parameters.AddRange(aspParams)
                ' The caller's connection stays open after this returns; closing it remains the
                ' caller's job.
                scCommand.ExecuteNonQuery()
            End Using


        Catch exc As System.Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw
        Catch exc As Exception
            ' All other errors, including the missing-@ rejection above, arrive at the caller as
            ' this wrapped ApplicationException.
            Throw New System.ApplicationException( _
                "clsDbSortieProgEdite.Update: Error updating record in table ""SortieProgEdite"": " & exc.Message, exc)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "SortieProgEdite" table.
    ''' </summary>
    ''' <param name="scConnection">A System.Data.SqlClient.SqlConnection.</param>
    ''' <param name="stTransaction">A System.Data.SqlClient.SqlTransaction.</param>
    ''' <param name="intNumero">A Int32 value, the original value of the Numero column.</param>
    ''' <param name="strNom_article1">A String value.</param>
    ''' <param name="strNom_article2">A String value.</param>
    ''' <param name="strNom_article3">A String value.</param>
    ''' <param name="strNom_article4">A String value.</param>
    ''' <param name="strNom_article5">A String value.</param>
    ''' <param name="strNom_article6">A String value.</param>
    ''' <param name="strNom_article7">A String value.</param>
    ''' <param name="strNom_article8">A String value.</param>
    ''' <param name="strNom_article9">A String value.</param>
    ''' <param name="strNom_article10">A String value.</param>
    ''' <param name="strNom_article11">A String value.</param>
    ''' <param name="strNom_article12">A String value.</param>
    ''' <param name="strNom_article13">A String value.</param>
    ''' <param name="strNom_article14">A String value.</param>
    ''' <param name="strNom_article15">A String value.</param>
    ''' <param name="strNom_article16">A String value.</param>
    ''' <param name="strNom_article17">A String value.</param>
    ''' <param name="strNom_article18">A String value.</param>
    ''' <param name="strNom_article19">A String value.</param>
    ''' <param name="strNom_article20">A String value.</param>
    ''' <remarks>This function will leave your connection open. You should handle closing the connection in the calling code.</remarks>
    Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
      ByVal intNumero As Integer, _
      ByVal strNom_article1 As String, _
      ByVal strNom_article2 As String, _
      ByVal strNom_article3 As String, _
      ByVal strNom_article4 As String, _
      ByVal strNom_article5 As String, _
      ByVal strNom_article6 As String, _
      ByVal strNom_article7 As String, _
      ByVal strNom_article8 As String, _
      ByVal strNom_article9 As String, _
      ByVal strNom_article10 As String, _
      ByVal strNom_article11 As String, _
      ByVal strNom_article12 As String, _
      ByVal strNom_article13 As String, _
      ByVal strNom_article14 As String, _
      ByVal strNom_article15 As String, _
      ByVal strNom_article16 As String, _
      ByVal strNom_article17 As String, _
      ByVal strNom_article18 As String, _
      ByVal strNom_article19 As String, _
      ByVal strNom_article20 As String)

        ' This is the third copy of the twenty-column statement; this overload adds the caller's
        ' transaction.
        Dim strSQL As String = "UPDATE [SortieProgEdite] SET [Nom_article1] = @Nom_article1, [Nom_article2] = @Nom_article2, [Nom_article3] = @Nom_article3, [Nom_article4] = @Nom_article4, [Nom_article5] = @Nom_article5, [Nom_article6] = @Nom_article6, [Nom_article7] = @Nom_article7, [Nom_article8] = @Nom_article8, [Nom_article9] = @Nom_article9, [Nom_article10] = @Nom_article10, [Nom_article11] = @Nom_article11, [Nom_article12] = @Nom_article12, [Nom_article13] = @Nom_article13, [Nom_article14] = @Nom_article14, [Nom_article15] = @Nom_article15, [Nom_article16] = @Nom_article16, [Nom_article17] = @Nom_article17, [Nom_article18] = @Nom_article18, [Nom_article19] = @Nom_article19, [Nom_article20] = @Nom_article20 WHERE [Numero] = @Numero"

        Try


            ' Passing stTransaction enlists the UPDATE in the caller's transaction, so the change
            ' becomes permanent only when the caller commits and is undone on rollback. The
            ' transaction must belong to scConnection, otherwise SqlClient refuses to execute the
            ' command.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Inside a transaction the rows matched by this key stay locked by the update
                ' until the caller commits or rolls back.
                scCommand.Parameters.Add("@Numero", System.Data.SqlDbType.Int).Value = intNumero

                ' Nothing becomes NULL here as well; a rollback by the caller also restores any
                ' columns cleared this way.
                If strNom_article1 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article1", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article1", System.Data.SqlDbType.NVarChar).Value = strNom_article1
                End If

                If strNom_article2 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article2", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article2", System.Data.SqlDbType.NVarChar).Value = strNom_article2
                End If

                If strNom_article3 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article3", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article3", System.Data.SqlDbType.NVarChar).Value = strNom_article3
                End If

                If strNom_article4 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article4", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article4", System.Data.SqlDbType.NVarChar).Value = strNom_article4
                End If

                If strNom_article5 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article5", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article5", System.Data.SqlDbType.NVarChar).Value = strNom_article5
                End If

                If strNom_article6 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article6", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article6", System.Data.SqlDbType.NVarChar).Value = strNom_article6
                End If

                If strNom_article7 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article7", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article7", System.Data.SqlDbType.NVarChar).Value = strNom_article7
                End If

                If strNom_article8 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article8", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article8", System.Data.SqlDbType.NVarChar).Value = strNom_article8
                End If

                If strNom_article9 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article9", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article9", System.Data.SqlDbType.NVarChar).Value = strNom_article9
                End If

                If strNom_article10 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article10", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article10", System.Data.SqlDbType.NVarChar).Value = strNom_article10
                End If

                If strNom_article11 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article11", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article11", System.Data.SqlDbType.NVarChar).Value = strNom_article11
                End If

                If strNom_article12 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article12", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article12", System.Data.SqlDbType.NVarChar).Value = strNom_article12
                End If

                If strNom_article13 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article13", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article13", System.Data.SqlDbType.NVarChar).Value = strNom_article13
                End If

                If strNom_article14 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article14", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article14", System.Data.SqlDbType.NVarChar).Value = strNom_article14
                End If

                If strNom_article15 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article15", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article15", System.Data.SqlDbType.NVarChar).Value = strNom_article15
                End If

                If strNom_article16 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article16", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article16", System.Data.SqlDbType.NVarChar).Value = strNom_article16
                End If

                If strNom_article17 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article17", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article17", System.Data.SqlDbType.NVarChar).Value = strNom_article17
                End If

                If strNom_article18 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article18", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article18", System.Data.SqlDbType.NVarChar).Value = strNom_article18
                End If

                If strNom_article19 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article19", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article19", System.Data.SqlDbType.NVarChar).Value = strNom_article19
                End If

                If strNom_article20 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article20", System.Data.SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article20", System.Data.SqlDbType.NVarChar).Value = strNom_article20
                End If

                ' A failure here does not make this method roll back the transaction; the
                ' exception is wrapped and rethrown, and whether to commit or roll back stays with
                ' the caller.
                scCommand.ExecuteNonQuery()

            End Using


        Catch exc As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown without wrapping.
            Throw
        Catch exc As Exception
            ' The wrapped exception does not say whether a transaction was involved; callers
            ' handling it should decide the transaction's fate themselves.
            Throw New System.ApplicationException( _
                "clsDbSortieProgEdite.Update: Error updating record in table ""SortieProgEdite"": " & exc.Message, exc)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "SortieProgEdite" table.
    ''' </summary>
    ''' <param name="scConnection">A System.Data.SqlClient.SqlConnection.</param>
    ''' <param name="stTransaction">A System.Data.SqlClient.SqlTransaction.</param>
    ''' <param name="intNumero">A Int32 value, the original value of the Numero column.</param>
    ''' <param name="aspParams">One or more System.Data.SqlClient.SqlParameter object.</param>
    ''' <remarks>This function will leave your connection open. You should handle closing the connection in the calling code.</remarks>
    Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
      ByVal intNumero As Integer, _
      ByVal ParamArray aspParams() As SqlParameter)

        ' The statement is built from caller-named parameters after validation, as in the other
        ' ParamArray overloads.
        Dim strSQL As String
        Dim strItems As New List(Of String)

        Try

            ' Each name is checked before the command exists, so a rejected name sends nothing
            ' within the caller's transaction.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' For "@Nom_article5" the fragment is "[Nom_article5] = @Nom_article5", the
                    ' same derivation as in the other ParamArray overloads.
                    strItems.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Passing no parameters yields a statement with an empty SET list; the resulting
            ' server error is wrapped below, and the transaction is left for the caller to
            ' resolve.
            strSQL = "UPDATE [SortieProgEdite] SET " & String.Join(", ", strItems.ToArray()) & " WHERE [Numero] = @Numero"

            ' The command joins the caller's transaction, so the partial-column update commits or
            ' rolls back together with the caller's other work on scConnection.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@Numero", System.Data.SqlDbType.Int).Value = intNumero
                ' The parameter objects are attached as they are, so their declared types and
                ' sizes, not anything set here, decide how each value is sent.
                scCommand.Parameters.AddRange(aspParams)
                ' The returned row count is ignored; an unmatched Numero changes nothing and
                ' raises no error.
                scCommand.ExecuteNonQuery()
            End Using


        Catch exc As System.Threading.ThreadAbortException
            ' Thread aborts bypass the wrapping.
            Throw
        Catch exc As Exception
            ' Every other failure is wrapped with the original exception kept as InnerException,
            ' and the connection and transaction are left open for the caller.
            Throw New System.ApplicationException( _
                "clsDbSortieProgEdite.Update: Error updating record in table ""SortieProgEdite"": " & exc.Message, exc)
        End Try
    End Sub

#End Region

End Class
