' Writes one row into the SortieProgEdite table, which has twenty nullable text columns,
' Nom_article1 to Nom_article20. It does this through three Insert overloads that all bind
' parameters the same way. Two overloads let the database assign the identity key and return it by
' reading @@Identity on the same connection right after the insert. The third takes the key from
' the caller and turns IDENTITY_INSERT on around its statement. The first two open and dispose
' their own connection from g_strConnectionStringArticleSortie, while the third uses an open
' connection that the caller owns. Every failure except a thread abort is rethrown as an
' ApplicationException that names the method and table and keeps the original exception as
' InnerException.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


Partial Friend NotInheritable Class clsDbSortieProgEdite

    ''' <summary>
    ''' Inserts a row, lets SQL Server generate its identity value and returns that new key.
    ''' Arguments map by position: strNom_article1 goes to column Nom_article1, and so on up to 20.
    ''' The insert and the identity read run on one short-lived connection, so both happen in the
    ''' same session and no connection outlives the call.
    ''' </summary>
    Friend Shared Function Insert( _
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
    ) As Integer

        ' The Try covers opening, executing and reading the key. A bad connection string, an
        ' unreachable server and a constraint violation all reach the same wrapping handler below.
        Try
            ' The column list and the VALUES list must match in order and count. If a @name in
            ' this text has no matching Parameters.Add below, the server rejects the whole command
            ' with an undeclared variable error, so adding a column means editing this string and
            ' adding a matching binding block.
            Dim strSQLInsert As String = "INSERT INTO [SortieProgEdite] ([Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) VALUES (@Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20)"

            ' The connection exists only for this call, and the Using disposes it even when an
            ' exception is thrown partway through.
            Using scConnection As New Data.SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()

                ' Values travel as parameters and are never concatenated into the SQL text, so
                ' quotes or brackets inside an article name are stored literally.
                Using scCommand As SqlCommand = New SqlCommand(strSQLInsert, scConnection)

                    ' A parameter whose Value is Nothing is treated by SqlClient as not supplied,
                    ' so a Nothing argument is mapped to DBNull.Value to store SQL NULL. For
                    ' example, Insert(Nothing, "A", ...) stores NULL in Nom_article1 and A in
                    ' Nom_article2. Only a Nothing reference becomes NULL; any other string is
                    ' sent as text.
                    If strNom_article1 Is Nothing Then
                      scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                      ' NVarChar is given no size, so SqlClient sizes the parameter from the
                      ' string's own length. Whether an overlong value is rejected or stored
                      ' therefore depends on the column definition.
                      scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                    End If

                    ' The same binding block repeats for each of the twenty columns. Parameters
                    ' are matched to the SQL text by name, not by the order they are added.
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

                    ' The affected-row count is discarded, so a failed insert only shows up as an
                    ' exception.
                    scCommand.ExecuteNonQuery()
                End Using

                ' @@Identity returns the last identity value generated in this connection's
                ' session. It must therefore run on scConnection after ExecuteNonQuery and before
                ' the connection closes; run on a fresh connection, it would not see this insert.
                Using scCommand As SqlCommand = New SqlCommand("SELECT @@Identity", scConnection)
                    ' The scalar comes back as a numeric value, and CInt narrows it to Integer. If
                    ' the session produced no identity value, the result is DBNull; if the value
                    ' exceeds Integer.MaxValue, it cannot be converted. Either way CInt throws,
                    ' and the handler below wraps the exception. Assigning to Insert sets the
                    ' function's return value.
                    Insert = CInt(scCommand.ExecuteScalar)
                End Using

                ' Closing happens only after the key has been read, because closing ends the
                ' session that @@Identity depends on.
                scConnection.Close()

            End Using

        Catch oThreadEx As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not disguised as an
            ' ApplicationException.
            Throw

        Catch oEx As Exception
            ' Every other failure becomes an ApplicationException with the method and table in its
            ' message and the original exception as InnerException. Callers can catch one type
            ' while the underlying SqlException details stay reachable.
            Throw New ApplicationException("clsDbSortieProgEdite.Insert: " & _
                                           "Error inserting record to table ""SortieProgEdite"": " & _
                                           oEx.Message, oEx)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a row whose Numero is chosen by the caller instead of generated by the table, on its
    ''' own connection like the first overload. Nothing is returned because the caller already knows
    ''' the key. The twenty text arguments follow the same positional and Nothing-to-NULL rules as
    ''' the other overloads.
    ''' </summary>
    Friend Shared Sub Insert( _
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
            ' IDENTITY_INSERT ON, the INSERT and OFF are sent as one batch on one command. The
            ' setting belongs to the session, so issuing it through a separate connection would
            ' have no effect on this insert. While it is on, Numero must appear in the column
            ' list, as it does here. SQL Server raises the table's current identity value when an
            ' explicit value is larger: with an increment of 1, inserting Numero 500 after the
            ' last generated key was 120 makes the next generated key 501.
            Dim strSQLInsert As String = "SET IDENTITY_INSERT [SortieProgEdite] ON; INSERT INTO [SortieProgEdite] ([Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) VALUES (@Numero, @Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20); SET IDENTITY_INSERT [SortieProgEdite] OFF"

            ' A fresh connection guarantees that no other table already has IDENTITY_INSERT on in
            ' this session, since SQL Server allows only one table at a time. The setting also
            ' disappears when the connection is disposed.
            Using scConnection As New Data.SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strSQLInsert, scConnection)
                    ' Numero is bound as Int to match the Integer argument. Any Integer, including
                    ' zero or a negative value, is sent as is, and the table alone decides whether
                    ' to accept it.
                    scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero

                    ' The text parameters use the same Nothing-to-DBNull rule as the generated-key
                    ' overloads, so all three accept exactly the same article inputs.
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

                    ' One ExecuteNonQuery runs the three statements of the batch in order on this
                    ' session.
                    scCommand.ExecuteNonQuery()
                End Using

                ' No identity is read here, because the key was supplied by the caller.
                scConnection.Close()

            End Using

        Catch oThreadEx As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, as in the first overload.
            Throw

        Catch oEx As Exception
            ' The message text matches the other overloads, so callers cannot tell from the
            ' message alone which Insert failed. The InnerException still carries the server's
            ' error.
            Throw New ApplicationException("clsDbSortieProgEdite.Insert: " & _
                                           "Error inserting record to table ""SortieProgEdite"": " & _
                                           oEx.Message, oEx)
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same generated-key insert as the first overload, but on a connection supplied
    ''' by the caller, so several inserts can share one session. The connection must already be
    ''' open: this method never opens, closes or disposes it, and the caller keeps ownership. The
    ''' commands are created without a Transaction, so SqlClient refuses to run them if a local
    ''' SqlTransaction is pending on this connection.
    ''' </summary>
    Friend Shared Function Insert( _
       ByVal scConnection As SqlClient.SqlConnection, _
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
    ) As Integer

        Try
            ' The statement text is identical to the first overload's, so a column change must be
            ' made in both places.
            Dim strSQLInsert As String = "INSERT INTO [SortieProgEdite] ([Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) VALUES (@Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20)"

            ' Disposing the command releases only the command; scConnection stays open for the
            ' caller afterwards.
            Using scCommand As SqlCommand = New SqlCommand(strSQLInsert, scConnection)
                ' Nothing maps to DBNull.Value here just as in the other overloads, so a NULL is
                ' stored rather than the parameter being left unsupplied.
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

                ' After this call the row exists in the caller's session. If the caller later
                ' rolls back or discards that work, the returned key may not correspond to a
                ' persisted row.
                scCommand.ExecuteNonQuery()
            End Using

            ' No other statement runs on scConnection between the insert and this read, so the
            ' value returned is the one produced in this session by the insert above.
            Using scCommand As SqlCommand = New SqlCommand("SELECT @@Identity", scConnection)
                ' The same DBNull and overflow cases as in the first overload make CInt throw, and
                ' the handler below wraps the exception.
                Insert = CInt(scCommand.ExecuteScalar)
            End Using

        Catch oThreadEx As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unwrapped, and the caller's connection is left in
            ' whatever state the abort found it.
            Throw

        Catch oEx As Exception
            ' On failure the caller's connection is not closed here. The caller must decide
            ' whether to reuse it or dispose it after catching the ApplicationException.
            Throw New ApplicationException("clsDbSortieProgEdite.Insert: " & _
                                           "Error inserting record to table ""SortieProgEdite"": " & _
                                           oEx.Message, oEx)
        End Try
    End Function

End Class
