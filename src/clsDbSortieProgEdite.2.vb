' Writes rows into the SortieProgEdite table through three Insert overloads. Each one builds a
' parameterized INSERT, turns each of the twenty Nom_article strings into an NVarChar parameter
' (Nothing becomes SQL NULL), and runs it with ExecuteNonQuery on a connection the caller
' supplies. Two overloads write a caller-chosen Numero, one on a bare connection and one inside a
' transaction. The remaining overload leaves Numero out of the column list and reads back SELECT
' @@Identity on the same connection and transaction. None of them opens, closes, commits or rolls
' back anything, and every failure except a thread abort is rethrown as an ApplicationException
' wrapping the original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbSortieProgEdite
    ''' <summary>
    ''' Insert a record to the "SortieProgEdite" table
    ''' </summary>
    ''' <param name="scConnection">Connection used to insert the record</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal intNumero As Integer, ByVal strNom_article1 As String, ByVal strNom_article2 As String, ByVal strNom_article3 As String, ByVal strNom_article4 As String, ByVal strNom_article5 As String, ByVal strNom_article6 As String, ByVal strNom_article7 As String, ByVal strNom_article8 As String, ByVal strNom_article9 As String, ByVal strNom_article10 As String, ByVal strNom_article11 As String, ByVal strNom_article12 As String, ByVal strNom_article13 As String, ByVal strNom_article14 As String, ByVal strNom_article15 As String, ByVal strNom_article16 As String, ByVal strNom_article17 As String, ByVal strNom_article18 As String, ByVal strNom_article19 As String, ByVal strNom_article20 As String)
        ' The Try covers both building and running the command, so a closed connection, a
        ' constraint violation or a server-side type error all surface through the same wrapping
        ' Catch below rather than as a raw SqlException or InvalidOperationException.
        Try
            ' The column list and the VALUES list must keep the same order and count (21 each
            ' here). SqlClient binds parameters by name, so the order of the Parameters.Add calls
            ' below does not matter, but every @name in this text needs exactly one matching Add.
            Dim strSQL As String = _
                "INSERT INTO [SortieProgEdite] " & _
                "([Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) " & _
                "VALUES (@Numero, @Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20)"
            ' No transaction is given to this command, so if the connection already has a pending
            ' local transaction, SqlClient refuses to execute it; callers inside a transaction
            ' must use an overload taking stTransaction. Using disposes the command on every exit
            ' path but leaves the connection open.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' Numero is written exactly as supplied, with no range check; zero or a negative
                ' value is sent as is, and only the server's constraints decide whether it is
                ' accepted.
                cmdToExecute.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                ' Only a Nothing reference is turned into NULL. An empty string is not Nothing, so
                ' strNom_article1 = "" stores an empty string while strNom_article1 = Nothing
                ' stores NULL; the same rule repeats for all twenty article columns.
                If strNom_article1 Is Nothing Then
                    ' DBNull.Value is needed because SqlClient does not send a parameter whose
                    ' Value is Nothing; the query would then fail, reporting that an expected
                    ' parameter was not supplied.
                    cmdToExecute.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    ' No Size is set on the NVarChar parameter, so SqlClient infers it from the
                    ' string's length; the column's own width is enforced by the server, not
                    ' checked here.
                    cmdToExecute.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                End If
                ' Each block tests only its own argument, so any mix is allowed: for example
                ' articles 1 to 3 set and 4 to 20 Nothing gives three text columns and seventeen
                ' NULL columns, with no rule that articles be filled in order.
                If strNom_article2 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                End If
                If strNom_article3 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                End If
                If strNom_article4 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                End If
                If strNom_article5 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                End If
                If strNom_article6 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                End If
                If strNom_article7 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                End If
                If strNom_article8 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                End If
                If strNom_article9 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                End If
                If strNom_article10 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                End If
                If strNom_article11 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                End If
                If strNom_article12 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                End If
                If strNom_article13 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                End If
                If strNom_article14 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                End If
                If strNom_article15 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                End If
                If strNom_article16 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                End If
                If strNom_article17 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                End If
                If strNom_article18 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                End If
                If strNom_article19 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                End If
                ' Article 20 is the last slot. Adding another column would need a new method
                ' parameter, a new name in both SQL lists and a new Add block in every overload of
                ' this file.
                If strNom_article20 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                End If
                ' The affected-row count from ExecuteNonQuery is discarded, so this overload
                ' signals success only by returning without an exception.
                cmdToExecute.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so an aborting thread is not reported as
            ' a database error and keeps its own exception type for callers up the stack.
            Throw
        Catch ex As Exception
            ' Example: a SqlException with message M becomes an ApplicationException reading
            ' clsDbSortieProgEdite.Insert: Error inserting record to table "SortieProgEdite": M,
            ' with the SqlException as InnerException, so code needing the SQL error number must
            ' inspect InnerException.
            Throw New System.ApplicationException("clsDbSortieProgEdite.Insert: Error inserting record to table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Insert a record to the "SortieProgEdite" table
    ''' </summary>
    ''' <param name="scConnection">Connection used to insert the record</param>
    ''' <param name="stTransaction">Transaction used to insert the record</param>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strNom_article1 As String, ByVal strNom_article2 As String, ByVal strNom_article3 As String, ByVal strNom_article4 As String, ByVal strNom_article5 As String, ByVal strNom_article6 As String, ByVal strNom_article7 As String, ByVal strNom_article8 As String, ByVal strNom_article9 As String, ByVal strNom_article10 As String, ByVal strNom_article11 As String, ByVal strNom_article12 As String, ByVal strNom_article13 As String, ByVal strNom_article14 As String, ByVal strNom_article15 As String, ByVal strNom_article16 As String, ByVal strNom_article17 As String, ByVal strNom_article18 As String, ByVal strNom_article19 As String, ByVal strNom_article20 As String) As Integer
        ' This is the only overload with a result. It inserts without Numero and then reads back
        ' the identity value, so both commands must share one connection and transaction.
        Try
            ' Numero is absent from both lists here (20 columns, 20 values), so its value comes
            ' from the table definition rather than from the caller.
            Dim strSQL As String = _
                "INSERT INTO [SortieProgEdite] " & _
                "([Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) " & _
                "VALUES (@Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20)"
            ' Passing stTransaction makes the INSERT part of the caller's transaction, which must
            ' belong to scConnection; a later rollback by the caller also removes this row, and
            ' nothing here commits.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                ' The twenty article blocks below repeat those of the first overload exactly, so a
                ' change to one column's type or NULL handling has to be made in all three
                ' overloads.
                If strNom_article1 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                End If
                If strNom_article2 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                End If
                If strNom_article3 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                End If
                If strNom_article4 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                End If
                If strNom_article5 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                End If
                If strNom_article6 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                End If
                If strNom_article7 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                End If
                If strNom_article8 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                End If
                If strNom_article9 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                End If
                If strNom_article10 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                End If
                If strNom_article11 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                End If
                If strNom_article12 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                End If
                If strNom_article13 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                End If
                If strNom_article14 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                End If
                If strNom_article15 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                End If
                If strNom_article16 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                End If
                If strNom_article17 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                End If
                If strNom_article18 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                End If
                If strNom_article19 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                End If
                If strNom_article20 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                End If
                ' The insert must complete before the identity query runs, because @@Identity
                ' reports the last identity value generated in the session at the moment it is
                ' read.
                cmdToExecute.ExecuteNonQuery()
            End Using
            ' The identity query uses the same connection and transaction as the insert; on a
            ' different connection it would belong to a different session and not see this
            ' insert's value. If the insert generated no identity value, @@Identity is NULL.
            Using cmdIdentity As SqlCommand = New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' ExecuteScalar returns @@Identity as a Decimal, and CInt converts it. An identity
                ' of 42 comes back as 42, while a NULL result raises InvalidCastException and a
                ' value beyond Int32 raises OverflowException, both wrapped by the Catch below.
                ' Returning inside Using still disposes the command.
                Return CInt(cmdIdentity.ExecuteScalar())
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Same rule as the first overload: a thread abort passes through untouched, including
            ' one that happens between the insert and the identity read.
            Throw
        Catch ex As Exception
            ' A failure after ExecuteNonQuery, such as in the identity read, still yields the
            ' "Error inserting record" message even though the row may already be written inside
            ' the transaction; the caller's commit or rollback decides whether it stays.
            Throw New System.ApplicationException("clsDbSortieProgEdite.Insert: Error inserting record to table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Insert a record to the "SortieProgEdite" table
    ''' </summary>
    ''' <param name="scConnection">Connection used to insert the record</param>
    ''' <param name="stTransaction">Transaction used to insert the record</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intNumero As Integer, ByVal strNom_article1 As String, ByVal strNom_article2 As String, ByVal strNom_article3 As String, ByVal strNom_article4 As String, ByVal strNom_article5 As String, ByVal strNom_article6 As String, ByVal strNom_article7 As String, ByVal strNom_article8 As String, ByVal strNom_article9 As String, ByVal strNom_article10 As String, ByVal strNom_article11 As String, ByVal strNom_article12 As String, ByVal strNom_article13 As String, ByVal strNom_article14 As String, ByVal strNom_article15 As String, ByVal strNom_article16 As String, ByVal strNom_article17 As String, ByVal strNom_article18 As String, ByVal strNom_article19 As String, ByVal strNom_article20 As String)
        ' Combines the other two overloads: an explicit Numero like the first, the caller's
        ' transaction like the second, and no value returned.
        Try
            ' Same 21-column text as the first overload; both copies must be edited together
            ' whenever the table's columns change.
            Dim strSQL As String = _
                "INSERT INTO [SortieProgEdite] " & _
                "([Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) " & _
                "VALUES (@Numero, @Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20)"
            ' With the transaction attached, this insert commits or rolls back together with
            ' whatever else the caller ran in stTransaction on scConnection.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                ' Numero is the only Int parameter and is chosen by the caller, so any uniqueness
                ' rule on it is enforced only by the server, and a clash arrives as the wrapped
                ' ApplicationException.
                cmdToExecute.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                ' Article values are always typed NVarChar whatever their content, so a
                ' numeric-looking string such as "12" is sent and stored as text.
                If strNom_article1 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                End If
                If strNom_article2 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                End If
                If strNom_article3 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                End If
                If strNom_article4 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                End If
                If strNom_article5 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                End If
                If strNom_article6 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                End If
                If strNom_article7 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                End If
                If strNom_article8 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                End If
                If strNom_article9 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                End If
                If strNom_article10 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                End If
                If strNom_article11 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                End If
                If strNom_article12 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                End If
                If strNom_article13 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                End If
                If strNom_article14 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                End If
                If strNom_article15 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                End If
                If strNom_article16 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                End If
                If strNom_article17 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                End If
                If strNom_article18 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                End If
                If strNom_article19 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                End If
                If strNom_article20 Is Nothing Then
                    cmdToExecute.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                End If
                ' No identity is read back here, unlike the transaction overload without Numero,
                ' since the caller already holds the Numero it wrote.
                cmdToExecute.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts bypass the wrapping here as well, for the same reason as in the other
            ' overloads.
            Throw
        Catch ex As Exception
            ' The wrapped message text is identical in all three overloads, so the message alone
            ' does not tell which overload failed; only the stack trace of the
            ' ApplicationException does.
            Throw New System.ApplicationException("clsDbSortieProgEdite.Insert: Error inserting record to table ""SortieProgEdite"": " & ex.Message, ex)
        End Try
    End Sub
End Class
