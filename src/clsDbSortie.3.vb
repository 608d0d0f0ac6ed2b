' Updates one row of the Sortie table, identified by its integer Numero key, through the six
' Update overloads in this part of clsDbSortie. Three overloads take twenty strings and set every
' Nom_article1 to Nom_article20 column, turning Nothing into SQL NULL. The other three build the
' SET list from whatever SqlParameter objects the caller passes, taking each column name from the
' parameter name. Each shape comes in three connection forms: one opens and disposes its own
' connection from g_strConnectionStringArticleSortie, one runs on a connection the caller
' supplies, and one also enlists a transaction the caller supplies. All six let
' ThreadAbortException through unchanged and wrap any other failure in an ApplicationException
' that keeps the original as InnerException.
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbSortie

#Region "public methods"

#Region "update"

    ''' <summary>SQL UPDATE statement with all columns listed for easier modification (columns in same order as SQL INSERT and sproc definitions).</summary>
    ''' <param name="strNom_article14">Allows null</param>
    ''' <param name="strNom_article16">Allows null</param>
    ''' <param name="strNom_article17">Allows null</param>
    ''' <param name="strNom_article2">Allows null</param>
    ''' <param name="strNom_article18">Allows null</param>
    ''' <param name="strNom_article19">Allows null</param>
    ''' <param name="strNom_article8">Allows null</param>
    ''' <param name="strNom_article11">Allows null</param>
    ''' <param name="strNom_article4">Allows null</param>
    ''' <param name="strNom_article10">Allows null</param>
    ''' <param name="strNom_article7">Allows null</param>
    ''' <param name="strNom_article1">Allows null</param>
    ''' <param name="strNom_article5">Allows null</param>
    ''' <param name="strNom_article15">Allows null</param>
    ''' <param name="strNom_article6">Allows null</param>
    ''' <param name="strNom_article13">Allows null</param>
    ''' <param name="strNom_article12">Allows null</param>
    ''' <param name="strNom_article9">Allows null</param>
    ''' <param name="strNom_article3">Allows null</param>
    ''' <param name="strNom_article20">Allows null</param>
    ''' <exception cref="ApplicationException">Error updating record in table "Sortie"</exception>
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
                ByVal strNom_article20 As String _
)

        ' Everything from building the statement to running it sits in one Try, so a failure at
        ' any stage, including opening the connection, reaches the same wrapping Catch below.
        Try

            ' The statement text is a compile-time constant, and only values travel as parameters,
            ' so caller strings never become SQL text. All twenty columns are assigned on every
            ' call, so a caller who wants to change one column must pass the current values of the
            ' other nineteen; otherwise they are overwritten, and any passed as Nothing become
            ' NULL.
            Const strSQL As String = "UPDATE [Sortie] SET " & _
                                     "[Nom_article1] = @Nom_article1, " & _
                                     "[Nom_article2] = @Nom_article2, " & _
                                     "[Nom_article3] = @Nom_article3, " & _
                                     "[Nom_article4] = @Nom_article4, " & _
                                     "[Nom_article5] = @Nom_article5, " & _
                                     "[Nom_article6] = @Nom_article6, " & _
                                     "[Nom_article7] = @Nom_article7, " & _
                                     "[Nom_article8] = @Nom_article8, " & _
                                     "[Nom_article9] = @Nom_article9, " & _
                                     "[Nom_article10] = @Nom_article10, " & _
                                     "[Nom_article11] = @Nom_article11, " & _
                                     "[Nom_article12] = @Nom_article12, " & _
                                     "[Nom_article13] = @Nom_article13, " & _
                                     "[Nom_article14] = @Nom_article14, " & _
                                     "[Nom_article15] = @Nom_article15, " & _
                                     "[Nom_article16] = @Nom_article16, " & _
                                     "[Nom_article17] = @Nom_article17, " & _
                                     "[Nom_article18] = @Nom_article18, " & _
                                     "[Nom_article19] = @Nom_article19, " & _
                                     "[Nom_article20] = @Nom_article20 " & _
                                     "WHERE [Numero] = @Numero"

            ' A fresh connection is created for each call from the shared connection string. The
            ' Using block disposes it, which also closes it, even when Open or the command throws.
            Using scConnection As New SqlConnection(g_strConnectionStringArticleSortie)

                ' The connection must be open before ExecuteNonQuery runs. Opening happens inside
                ' the Try, so an unreachable server or a bad connection string surfaces as the
                ' wrapped ApplicationException.
                scConnection.Open()

                ' The command is nested inside the connection's Using, so it is disposed first,
                ' while the connection is still open.
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The key parameter is typed Int to match the integer argument. SqlClient
                    ' binds parameters by name, so the order of these Add calls does not have to
                    ' follow the order of the placeholders in strSQL.
                    scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                    ' Nothing has to become DBNull.Value. SqlClient treats a parameter whose Value
                    ' is Nothing as not supplied, and the command then fails, whereas DBNull.Value
                    ' writes NULL. An empty string is not Nothing, so it is stored as an empty
                    ' string and not as NULL.
                    If strNom_article1 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' NVarChar is given with no size, so SqlClient infers the size from the
                        ' string passed. The caller's text is sent as is, with no trimming or
                        ' length check here.
                        scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                    End If
                    ' The same Nothing-to-DBNull pattern repeats for each remaining column. Each
                    ' parameter name must match its placeholder in strSQL exactly, because a
                    ' misspelt name leaves a placeholder unbound and the server rejects the
                    ' statement.
                    If strNom_article2 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                    End If
                    If strNom_article3 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                    End If
                    If strNom_article4 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                    End If
                    If strNom_article5 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                    End If
                    If strNom_article6 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                    End If
                    If strNom_article7 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                    End If
                    If strNom_article8 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                    End If
                    If strNom_article9 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                    End If
                    If strNom_article10 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                    End If
                    ' The eleventh to twentieth columns follow the same pattern. Only the column
                    ' number changes in the name, the argument and the placeholder.
                    If strNom_article11 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                    End If
                    If strNom_article12 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                    End If
                    If strNom_article13 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                    End If
                    If strNom_article14 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                    End If
                    If strNom_article15 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                    End If
                    If strNom_article16 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                    End If
                    If strNom_article17 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                    End If
                    If strNom_article18 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                    End If
                    If strNom_article19 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                    End If
                    ' This is the last column. Adding or renaming a column means editing strSQL,
                    ' this chain, the signature and the XML docs together, and making the same
                    ' edit in the two other fixed-column overloads, which each carry their own
                    ' copy of the statement.
                    If strNom_article20 Is Nothing Then
                        scCommand.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                    End If

                    ' The affected-row count returned here is discarded. A Numero that matches no
                    ' row completes without error and changes nothing, and a Numero that matched
                    ' several rows would update all of them the same way.
                    scCommand.ExecuteNonQuery()
                End Using

                ' The connection is closed explicitly on the success path. On the exception path,
                ' disposal at End Using is what releases it.
                scConnection.Close()

            End Using

        Catch exp As System.Threading.ThreadAbortException

            ' This Catch must stay ahead of the general one, or the abort would be wrapped in an
            ' ApplicationException. The bare Throw rethrows it with its original stack trace.
            Throw

        Catch exp As Exception

            ' Any other failure, such as a SqlException or an InvalidOperationException, is
            ' wrapped with the method name and the original message. The original is kept as
            ' InnerException, so callers can still inspect it, for example to read a SqlException
            ' number.
            Throw New ApplicationException("clsDbSortie.Update: Error updating record in table ""Sortie"": " & _
                exp.Message, exp)

        End Try

    End Sub

    ''' <summary>SQL UPDATE statement generated from a variable number of sub-types of SqlParameter instances.</summary>
    Friend Shared Sub Update(ByVal intNumero As Integer, _
            ParamArray aspParams() As SqlClient.SqlParameter)

        ' The statement is assembled inside the Try, so a bad parameter name is reported through
        ' the same Catch as a database error.
        Dim strSQL As String
        ' This list collects one "[column] = @name" fragment per parameter, in the order the
        ' caller passed them.
        Dim alColumns As New List(Of String)

        Try

            ' An empty ParamArray leaves alColumns empty, which gives "UPDATE [Sortie] SET  WHERE
            ' [Numero] = @Numero". The server rejects that statement, and the failure arrives as
            ' the wrapped ApplicationException.
            For Each spParam As SqlParameter In aspParams
                ' The leading '@' is required because the same name serves both as the placeholder
                ' and, once the '@' is stripped, as the column name.
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    ' This exception is thrown inside the Try, so the Catch below wraps it again.
                    ' For a parameter named Nom_article3 the caller sees "clsDbSortie.Update:
                    ' Error updating record in table "Sortie": Parameter name missing leading '@'.
                    ' Parameter: Nom_article3".
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                Else
                    ' The column is derived from the parameter name: "@Nom_article3" gives
                    ' "[Nom_article3] = @Nom_article3". The bracketed part goes into the SQL text
                    ' itself, so the name must be an actual column of Sortie; only the value is
                    ' sent as a parameter.
                    alColumns.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' For two parameters, @Nom_article1 and @Nom_article5, the result is "UPDATE [Sortie]
            ' SET [Nom_article1] = @Nom_article1, [Nom_article5] = @Nom_article5 WHERE [Numero] =
            ' @Numero". Columns that are not passed keep their current values, unlike in the
            ' fixed-column overload.
            strSQL = "UPDATE [Sortie] SET " & String.Join(", ", alColumns.ToArray) & " WHERE [Numero] = @Numero"

            ' The connection has the same lifetime as in the fixed-column overload: it is created
            ' per call and disposed at End Using whether or not execution succeeds.
            Using scConnection As New SqlConnection(g_strConnectionStringArticleSortie)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' @Numero is reserved for the key. A caller parameter with that name would put
                    ' [Numero] into the SET list and would also add a second parameter with the
                    ' same name to this collection.
                    scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                    ' The caller's SqlParameter objects are added as given and keep their own
                    ' SqlDbType, size and Value. Nothing here turns Nothing into DBNull.Value, so
                    ' callers must set DBNull.Value themselves to write NULL. A SqlParameter can
                    ' belong to only one parameter collection, so an instance already attached to
                    ' another command cannot be passed in.
                    scCommand.Parameters.AddRange(aspParams)

                    ' As in the fixed-column overload, the affected-row count is discarded, so an
                    ' unknown Numero goes unreported.
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()

            End Using

        Catch exp As System.Threading.ThreadAbortException

            ' The abort is rethrown unwrapped, for the same reason as in the first overload.
            Throw

        Catch exp As Exception

            ' This Catch handles database errors and also the missing-'@' ApplicationException
            ' thrown above, which therefore reaches the caller nested inside this one as
            ' InnerException.
            Throw New ApplicationException("clsDbSortie.Update: Error updating record in table ""Sortie"": " & _
                exp.Message, exp)

        End Try

    End Sub

    ''' <summary>SQL UPDATE statement with all columns listed for easier modification (columns in same order as SQL INSERT and sproc definitions). This accepts an existing connection object.</summary>
    ''' <param name="strNom_article14">Allows null</param>
    ''' <param name="strNom_article16">Allows null</param>
    ''' <param name="strNom_article17">Allows null</param>
    ''' <param name="strNom_article2">Allows null</param>
    ''' <param name="strNom_article18">Allows null</param>
    ''' <param name="strNom_article19">Allows null</param>
    ''' <param name="strNom_article8">Allows null</param>
    ''' <param name="strNom_article11">Allows null</param>
    ''' <param name="strNom_article4">Allows null</param>
    ''' <param name="strNom_article10">Allows null</param>
    ''' <param name="strNom_article7">Allows null</param>
    ''' <param name="strNom_article1">Allows null</param>
    ''' <param name="strNom_article5">Allows null</param>
    ''' <param name="strNom_article15">Allows null</param>
    ''' <param name="strNom_article6">Allows null</param>
    ''' <param name="strNom_article13">Allows null</param>
    ''' <param name="strNom_article12">Allows null</param>
    ''' <param name="strNom_article9">Allows null</param>
    ''' <param name="strNom_article3">Allows null</param>
    ''' <param name="strNom_article20">Allows null</param>
    ''' <exception cref="ApplicationException">Error updating record in table "Sortie"</exception>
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
                ByVal strNom_article20 As String _
)

        Try

            ' This is the same statement as in the first overload. The copies must be kept in step
            ' whenever a column changes.
            Const strSQL As String = "UPDATE [Sortie] SET " & _
                                     "[Nom_article1] = @Nom_article1, " & _
                                     "[Nom_article2] = @Nom_article2, " & _
                                     "[Nom_article3] = @Nom_article3, " & _
                                     "[Nom_article4] = @Nom_article4, " & _
                                     "[Nom_article5] = @Nom_article5, " & _
                                     "[Nom_article6] = @Nom_article6, " & _
                                     "[Nom_article7] = @Nom_article7, " & _
                                     "[Nom_article8] = @Nom_article8, " & _
                                     "[Nom_article9] = @Nom_article9, " & _
                                     "[Nom_article10] = @Nom_article10, " & _
                                     "[Nom_article11] = @Nom_article11, " & _
                                     "[Nom_article12] = @Nom_article12, " & _
                                     "[Nom_article13] = @Nom_article13, " & _
                                     "[Nom_article14] = @Nom_article14, " & _
                                     "[Nom_article15] = @Nom_article15, " & _
                                     "[Nom_article16] = @Nom_article16, " & _
                                     "[Nom_article17] = @Nom_article17, " & _
                                     "[Nom_article18] = @Nom_article18, " & _
                                     "[Nom_article19] = @Nom_article19, " & _
                                     "[Nom_article20] = @Nom_article20 " & _
                                     "WHERE [Numero] = @Numero"

            ' This overload never opens, closes or disposes scConnection. The caller owns it and
            ' must have opened it beforehand; otherwise ExecuteNonQuery throws an
            ' InvalidOperationException, which the Catch wraps. If the connection has a pending
            ' local transaction, SqlClient refuses to run a command created without it, so such
            ' callers need the overload that takes a transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The key parameter is bound by name, exactly as in the first overload.
                scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                ' Nothing becomes DBNull.Value here as well, so callers get NULL rather than a
                ' missing-parameter error.
                If strNom_article1 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                End If
                If strNom_article2 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                End If
                If strNom_article3 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                End If
                If strNom_article4 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                End If
                If strNom_article5 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                End If
                If strNom_article6 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                End If
                If strNom_article7 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                End If
                If strNom_article8 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                End If
                If strNom_article9 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                End If
                If strNom_article10 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                End If
                If strNom_article11 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                End If
                If strNom_article12 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                End If
                If strNom_article13 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                End If
                If strNom_article14 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                End If
                If strNom_article15 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                End If
                If strNom_article16 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                End If
                If strNom_article17 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                End If
                If strNom_article18 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                End If
                If strNom_article19 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                End If
                If strNom_article20 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                End If

                ' Only the command is disposed at End Using. scConnection stays open, so the
                ' caller can run further work on it.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException

            ' The abort passes through unwrapped.
            Throw

        Catch exp As Exception

            ' The caller's connection is left in whatever state the failure put it in. It is not
            ' closed or reset here.
            Throw New ApplicationException("clsDbSortie.Update: Error updating record in table ""Sortie"": " & _
                exp.Message, exp)

        End Try

    End Sub

    ''' <summary>SQL UPDATE statement generated from a variable number of sub-types of SqlParameter instances. This accepts an existing connection object.</summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal intNumero As Integer, _
            ParamArray aspParams() As SqlClient.SqlParameter)

        Dim strSQL As String
        ' Fragments are collected the same way as in the ParamArray overload that opens its own
        ' connection.
        Dim alColumns As New List(Of String)

        Try

            ' Every parameter is checked before the command is created, so a bad name fails before
            ' anything is sent on the caller's connection.
            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                Else
                    ' The column is derived the same way: "@Nom_article7" becomes "[Nom_article7]
                    ' = @Nom_article7".
                    alColumns.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Only the columns passed in appear in the SET list. The WHERE clause always targets
            ' the single key column.
            strSQL = "UPDATE [Sortie] SET " & String.Join(", ", alColumns.ToArray) & " WHERE [Numero] = @Numero"

            ' The statement runs on the caller's open connection without a transaction, with the
            ' same restriction on pending transactions as the fixed-column form that takes a
            ' connection.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                ' The values are sent with the types the caller chose. Nothing here converts
                ' Nothing into DBNull.Value.
                scCommand.Parameters.AddRange(aspParams)

                ' The row count is ignored, so an unknown Numero is not reported.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException

            ' The abort is rethrown as is.
            Throw

        Catch exp As Exception

            ' Both the missing-'@' error and database errors arrive wrapped. The caller's
            ' connection remains open and owned by the caller.
            Throw New ApplicationException("clsDbSortie.Update: Error updating record in table ""Sortie"": " & _
                exp.Message, exp)

        End Try

    End Sub

    ''' <summary>SQL UPDATE statement with all columns listed for easier modification (columns in same order as SQL INSERT and sproc definitions). This accepts an existing connection object and transaction.</summary>
    ''' <param name="strNom_article14">Allows null</param>
    ''' <param name="strNom_article16">Allows null</param>
    ''' <param name="strNom_article17">Allows null</param>
    ''' <param name="strNom_article2">Allows null</param>
    ''' <param name="strNom_article18">Allows null</param>
    ''' <param name="strNom_article19">Allows null</param>
    ''' <param name="strNom_article8">Allows null</param>
    ''' <param name="strNom_article11">Allows null</param>
    ''' <param name="strNom_article4">Allows null</param>
    ''' <param name="strNom_article10">Allows null</param>
    ''' <param name="strNom_article7">Allows null</param>
    ''' <param name="strNom_article1">Allows null</param>
    ''' <param name="strNom_article5">Allows null</param>
    ''' <param name="strNom_article15">Allows null</param>
    ''' <param name="strNom_article6">Allows null</param>
    ''' <param name="strNom_article13">Allows null</param>
    ''' <param name="strNom_article12">Allows null</param>
    ''' <param name="strNom_article9">Allows null</param>
    ''' <param name="strNom_article3">Allows null</param>
    ''' <param name="strNom_article20">Allows null</param>
    ''' <exception cref="ApplicationException">Error updating record in table "Sortie"</exception>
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
                ByVal strNom_article20 As String _
)

        Try

            ' This is the third copy of the full-column statement, shared with the two
            ' fixed-column overloads above.
            Const strSQL As String = "UPDATE [Sortie] SET " & _
                                     "[Nom_article1] = @Nom_article1, " & _
                                     "[Nom_article2] = @Nom_article2, " & _
                                     "[Nom_article3] = @Nom_article3, " & _
                                     "[Nom_article4] = @Nom_article4, " & _
                                     "[Nom_article5] = @Nom_article5, " & _
                                     "[Nom_article6] = @Nom_article6, " & _
                                     "[Nom_article7] = @Nom_article7, " & _
                                     "[Nom_article8] = @Nom_article8, " & _
                                     "[Nom_article9] = @Nom_article9, " & _
                                     "[Nom_article10] = @Nom_article10, " & _
                                     "[Nom_article11] = @Nom_article11, " & _
                                     "[Nom_article12] = @Nom_article12, " & _
                                     "[Nom_article13] = @Nom_article13, " & _
                                     "[Nom_article14] = @Nom_article14, " & _
                                     "[Nom_article15] = @Nom_article15, " & _
                                     "[Nom_article16] = @Nom_article16, " & _
                                     "[Nom_article17] = @Nom_article17, " & _
                                     "[Nom_article18] = @Nom_article18, " & _
                                     "[Nom_article19] = @Nom_article19, " & _
                                     "[Nom_article20] = @Nom_article20 " & _
                                     "WHERE [Numero] = @Numero"

            ' Passing stTransaction enlists the command in the caller's transaction, so the update
            ' commits or rolls back with it. Committing and rolling back are left to the caller,
            ' and stTransaction must belong to scConnection, or SqlClient refuses to run the
            ' command.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The key parameter is bound by name, as in the other fixed-column overloads.
                scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                ' Null handling is the same as in the other fixed-column overloads: Nothing is
                ' written as NULL.
                If strNom_article1 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                End If
                If strNom_article2 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                End If
                If strNom_article3 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                End If
                If strNom_article4 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                End If
                If strNom_article5 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                End If
                If strNom_article6 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                End If
                If strNom_article7 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                End If
                If strNom_article8 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                End If
                If strNom_article9 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                End If
                If strNom_article10 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                End If
                If strNom_article11 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                End If
                If strNom_article12 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                End If
                If strNom_article13 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                End If
                If strNom_article14 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                End If
                If strNom_article15 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                End If
                If strNom_article16 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                End If
                If strNom_article17 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                End If
                If strNom_article18 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                End If
                If strNom_article19 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                End If
                If strNom_article20 Is Nothing Then
                    scCommand.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                End If

                ' A failure here does not roll back stTransaction. The wrapped exception reaches
                ' the caller, who decides whether to roll back.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException

            ' The abort passes through unchanged, and the transaction is left for the caller to
            ' handle.
            Throw

        Catch exp As Exception

            ' The message is the same as in every other overload. InnerException is what tells a
            ' SqlException apart from a transaction or connection misuse.
            Throw New ApplicationException("clsDbSortie.Update: Error updating record in table ""Sortie"": " & _
                exp.Message, exp)

        End Try

    End Sub

    ''' <summary>SQL UPDATE statement generated from a variable number of sub-types of SqlParameter instances. This accepts an existing connection object and transaction.</summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intNumero As Integer, _
            ParamArray aspParams() As SqlClient.SqlParameter)

        Dim strSQL As String
        Dim alColumns As New List(Of String)

        Try

            ' Parameter names are validated before any command exists, so a bad name fails without
            ' running anything inside the caller's transaction.
            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                Else
                    ' The fragment is derived the same way: "@Nom_article12" gives
                    ' "[Nom_article12] = @Nom_article12".
                    alColumns.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' The statement text depends only on which parameter names are passed, in the order
            ' they are passed.
            strSQL = "UPDATE [Sortie] SET " & String.Join(", ", alColumns.ToArray) & " WHERE [Numero] = @Numero"

            ' The transaction is attached when the command is created, as in the fixed-column
            ' overload that takes a transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                ' The caller's parameters follow the key, with their own types and values. To
                ' write NULL, a parameter's Value must already be DBNull.Value.
                scCommand.Parameters.AddRange(aspParams)

                ' As with every overload, the row count is discarded. Within the caller's
                ' transaction, the change becomes durable only once the caller commits.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException

            ' The abort is rethrown unwrapped, and the transaction is left untouched.
            Throw

        Catch exp As Exception

            ' The wrapped exception leaves stTransaction open. Ending it is the caller's job.
            Throw New ApplicationException("clsDbSortie.Update: Error updating record in table ""Sortie"": " & _
                exp.Message, exp)

        End Try

    End Sub

#End Region

#End Region

End Class
