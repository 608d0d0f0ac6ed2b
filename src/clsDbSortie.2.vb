Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbSortie

	''' <summary>
	''' Inserts one Sortie row with the caller's Numero, outside any transaction. scConnection must
	''' already be open. If a local transaction is pending on that connection, SqlClient refuses to
	''' run a command that was not given that transaction, so use the overload taking stTransaction
	''' in that case.
	''' </summary>
	Friend Shared Sub Insert(scConnection As SqlConnection, intNumero As Integer, strNom_article1 As String, strNom_article2 As String, strNom_article3 As String, strNom_article4 As String, strNom_article5 As String, strNom_article6 As String, strNom_article7 As String, strNom_article8 As String, strNom_article9 As String, strNom_article10 As String, strNom_article11 As String, strNom_article12 As String, strNom_article13 As String, strNom_article14 As String, strNom_article15 As String, strNom_article16 As String, strNom_article17 As String, strNom_article18 As String, strNom_article19 As String, strNom_article20 As String)

		' Everything from composing the statement to executing it sits inside this Try. A failure
		' while adding parameters, executing or disposing the command therefore leaves the method
		' only through one of the two Catch blocks below.
		Try
			
			' The statement is a fixed string built only from literals. Caller values never become
			' part of the SQL text and reach the server only as parameter values, so a name such
			' as O'Brien is stored as written instead of altering the statement.
			Dim strSql As String
			' Columns and VALUES placeholders pair by position. Each @name must also match a
			' Parameters.Add call below, or SQL Server reports that parameter as not supplied.
			strSql = "INSERT INTO [Sortie] (" &
				"[Numero], " &
				"[Nom_article1], " &
				"[Nom_article2], " &
				"[Nom_article3], " &
				"[Nom_article4], " &
				"[Nom_article5], " &
				"[Nom_article6], " &
				"[Nom_article7], " &
				"[Nom_article8], " &
				"[Nom_article9], " &
				"[Nom_article10], " &
				"[Nom_article11], " &
				"[Nom_article12], " &
				"[Nom_article13], " &
				"[Nom_article14], " &
				"[Nom_article15], " &
				"[Nom_article16], " &
				"[Nom_article17], " &
				"[Nom_article18], " &
				"[Nom_article19], " &
				"[Nom_article20]" &
				") VALUES (" & 
				"@Numero, " &
				"@Nom_article1, " &
				"@Nom_article2, " &
				"@Nom_article3, " &
				"@Nom_article4, " &
				"@Nom_article5, " &
				"@Nom_article6, " &
				"@Nom_article7, " &
				"@Nom_article8, " &
				"@Nom_article9, " &
				"@Nom_article10, " &
				"@Nom_article11, " &
				"@Nom_article12, " &
				"@Nom_article13, " &
				"@Nom_article14, " &
				"@Nom_article15, " &
				"@Nom_article16, " &
				"@Nom_article17, " &
				"@Nom_article18, " &
				"@Nom_article19, " &
				"@Nom_article20" &
				")"
				
			' Using disposes the command on every exit, normal or by exception, but it neither
			' opens nor closes scConnection, which stays in the caller's hands and in the state it
			' was passed in. If that connection is closed, ExecuteNonQuery throws and the error is
			' wrapped below.
			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection)

				' No range check is made on intNumero. Any Integer value, negative and zero
				' included, is sent as SQL int, and only the server can refuse it; such a refusal
				' arrives as the wrapped ApplicationException.
				scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero

				' A parameter whose Value is Nothing is not sent at all, so a missing article name
				' must become DBNull.Value to be stored as NULL. An empty string is not Nothing,
				' so it is stored as an empty string. The same rule holds for all twenty names in
				' every overload.
				If strNom_article1 Is Nothing Then
					' With strNom_article1 = Nothing this branch runs and the column receives
					' NULL, while strNom_article1 = "Vis" takes the Else branch and sends a
					' three-character NVarChar. Both branches add the same name with the same
					' type, so exactly one @Nom_article1 exists on the command whichever branch
					' runs.
					scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value 
				Else
					' NVarChar with no size takes its length from the value, so only the column's
					' own width limits the name. A longer name is rejected by SQL Server and
					' surfaces as the ApplicationException below.
					scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
				End If

				' SqlClient matches parameters to placeholders by name, not by the order of these
				' Add calls, so the article blocks could be reordered without changing which
				' column gets which value. A misspelled name, though, would leave its placeholder
				' unsupplied.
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

				' Articles ten onward follow the identical pattern. When adding or removing an
				' article column, the column list, the placeholder list and one of these If blocks
				' must change together in each overload that should stay in step.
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

				' The last block fills @Nom_article20, the final placeholder in the VALUES list.
				' After it, all twenty-one placeholders of this statement have a parameter, which
				' ExecuteNonQuery needs in order to run the insert.
				If strNom_article20 Is Nothing Then
					scCommand.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value 
				Else
					scCommand.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
				End If


				' The affected-row count returned by ExecuteNonQuery is discarded. The method
				' reports success only by returning without an exception, so callers cannot read
				' back how many rows the server touched.
				scCommand.ExecuteNonQuery()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts pass through unwrapped, so callers see the abort itself rather than a
			' database error.
			Throw
		Catch ex As Exception
			' Every other failure, including a closed connection or a rejected row, gets the
			' method and table name in the message. The original exception stays reachable as
			' InnerException.
			Throw New ApplicationException("clsDbSortie.Insert: Error inserting record to table ""Sortie"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Inserts a row without Numero so the database assigns it, and returns that assigned number.
	''' Runs inside stTransaction, which must belong to scConnection. Committing or rolling back is
	''' left to the caller. After a rollback, the returned number no longer refers to a stored row.
	''' </summary>
	Friend Shared Function Insert(scConnection As SqlConnection, stTransaction As SqlTransaction, strNom_article1 As String, strNom_article2 As String, strNom_article3 As String, strNom_article4 As String, strNom_article5 As String, strNom_article6 As String, strNom_article7 As String, strNom_article8 As String, strNom_article9 As String, strNom_article10 As String, strNom_article11 As String, strNom_article12 As String, strNom_article13 As String, strNom_article14 As String, strNom_article15 As String, strNom_article16 As String, strNom_article17 As String, strNom_article18 As String, strNom_article19 As String, strNom_article20 As String) As Integer

		' This Try spans both the insert and the identity query, so a failure in either one
		' produces the same wrapped ApplicationException. The caller cannot tell from the
		' exception type which step failed.
		Try
			
			' strSql is assigned once and used only by the first command; the identity query below
			' carries its own literal text.
			Dim strSql As String
			' Numero is absent from the column list, which is what lets the database supply it.
			' The twenty columns here and the twenty placeholders after VALUES must stay in the
			' same order, since the nth column receives the nth value.
			strSql = "INSERT INTO [Sortie] (" &
				"[Nom_article1], " &
				"[Nom_article2], " &
				"[Nom_article3], " &
				"[Nom_article4], " &
				"[Nom_article5], " &
				"[Nom_article6], " &
				"[Nom_article7], " &
				"[Nom_article8], " &
				"[Nom_article9], " &
				"[Nom_article10], " &
				"[Nom_article11], " &
				"[Nom_article12], " &
				"[Nom_article13], " &
				"[Nom_article14], " &
				"[Nom_article15], " &
				"[Nom_article16], " &
				"[Nom_article17], " &
				"[Nom_article18], " &
				"[Nom_article19], " &
				"[Nom_article20]" &
				") VALUES (" & 
				"@Nom_article1, " &
				"@Nom_article2, " &
				"@Nom_article3, " &
				"@Nom_article4, " &
				"@Nom_article5, " &
				"@Nom_article6, " &
				"@Nom_article7, " &
				"@Nom_article8, " &
				"@Nom_article9, " &
				"@Nom_article10, " &
				"@Nom_article11, " &
				"@Nom_article12, " &
				"@Nom_article13, " &
				"@Nom_article14, " &
				"@Nom_article15, " &
				"@Nom_article16, " &
				"@Nom_article17, " &
				"@Nom_article18, " &
				"@Nom_article19, " &
				"@Nom_article20" &
				")"
				
			' The transaction is handed to the command here. Without it, SqlClient refuses to
			' execute while the connection has a pending transaction.
			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)


				' Only article parameters are added in this overload, because the statement has no
				' @Numero placeholder for a number parameter to bind to.
				If strNom_article1 Is Nothing Then
					scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value 
				Else
					scCommand.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
				End If

				If strNom_article2 Is Nothing Then
					' Whitespace is not trimmed: a name of two spaces is not Nothing, so it is
					' stored as two spaces rather than as NULL.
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

				' Once this returns, the row is already written inside stTransaction. If the
				' identity query that follows fails, the caller still receives an exception, but
				' the insert is not undone here; rolling back stTransaction is the caller's step
				' that discards it.
				scCommand.ExecuteNonQuery()
			End Using
			
			' Must follow the insert on the same connection and transaction. @@Identity gives the
			' last identity value generated in this session in any scope, including triggers fired
			' by the insert.
			Using scCommand As SqlCommand = New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
				' @@Identity comes back as a decimal, and CType narrows it to Integer. If no
				' identity was generated, the result is DBNull, so the cast fails and is reported
				' through the catch below.
				Return (CType(scCommand.ExecuteScalar(), Integer))
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' A bare Throw rethrows the same exception object with its original stack trace,
			' unlike Throw ex, so the point where the abort struck inside the insert or the
			' identity read stays visible.
			Throw
		Catch ex As Exception
			' Failures are wrapped the same way as in the first overload, so callers cannot tell
			' from the message which overload failed.
			Throw New ApplicationException("clsDbSortie.Insert: Error inserting record to table ""Sortie"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Same insert as the first overload, using the caller's Numero but enlisted in stTransaction.
	''' That transaction must belong to scConnection and is left open for the caller to commit or
	''' roll back.
	''' </summary>
	Friend Shared Sub Insert(scConnection As SqlConnection, stTransaction As SqlTransaction, intNumero As Integer, strNom_article1 As String, strNom_article2 As String, strNom_article3 As String, strNom_article4 As String, strNom_article5 As String, strNom_article6 As String, strNom_article7 As String, strNom_article8 As String, strNom_article9 As String, strNom_article10 As String, strNom_article11 As String, strNom_article12 As String, strNom_article13 As String, strNom_article14 As String, strNom_article15 As String, strNom_article16 As String, strNom_article17 As String, strNom_article18 As String, strNom_article19 As String, strNom_article20 As String)

		' Error handling matches the other overloads: every failure leaves as ApplicationException
		' except a thread abort. That includes using stTransaction after it has been committed or
		' rolled back.
		Try
			
			Dim strSql As String
			' The statement text is the same as in the first overload, including the Numero
			' column. The two overloads therefore write identical rows and differ only in whether
			' the command is enlisted in a transaction.
			strSql = "INSERT INTO [Sortie] (" &
				"[Numero], " &
				"[Nom_article1], " &
				"[Nom_article2], " &
				"[Nom_article3], " &
				"[Nom_article4], " &
				"[Nom_article5], " &
				"[Nom_article6], " &
				"[Nom_article7], " &
				"[Nom_article8], " &
				"[Nom_article9], " &
				"[Nom_article10], " &
				"[Nom_article11], " &
				"[Nom_article12], " &
				"[Nom_article13], " &
				"[Nom_article14], " &
				"[Nom_article15], " &
				"[Nom_article16], " &
				"[Nom_article17], " &
				"[Nom_article18], " &
				"[Nom_article19], " &
				"[Nom_article20]" &
				") VALUES (" & 
				"@Numero, " &
				"@Nom_article1, " &
				"@Nom_article2, " &
				"@Nom_article3, " &
				"@Nom_article4, " &
				"@Nom_article5, " &
				"@Nom_article6, " &
				"@Nom_article7, " &
				"@Nom_article8, " &
				"@Nom_article9, " &
				"@Nom_article10, " &
				"@Nom_article11, " &
				"@Nom_article12, " &
				"@Nom_article13, " &
				"@Nom_article14, " &
				"@Nom_article15, " &
				"@Nom_article16, " &
				"@Nom_article17, " &
				"@Nom_article18, " &
				"@Nom_article19, " &
				"@Nom_article20" &
				")"
				
			' The command carries stTransaction, so the row is visible only inside that
			' transaction until the caller commits.
			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)

				' Here, unlike the identity-returning overload, the caller chooses Numero and
				' nothing is read back afterwards, since the caller already holds the number it
				' passed.
				scCommand.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero

				' The twenty article blocks repeat the first overload's pattern exactly. A change
				' to how one name is bound has to be copied to all three overloads to keep their
				' stored values consistent.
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
					' No uppercasing, trimming or other normalization happens on the way in; the
					' stored name is exactly the string the caller passed.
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


				' If stTransaction belongs to another connection or has already completed,
				' SqlClient throws InvalidOperationException at this call rather than running the
				' insert. The catch below wraps it like any other failure.
				scCommand.ExecuteNonQuery()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts escape unwrapped here as in the other overloads. stTransaction is not
			' rolled back by this method, so the caller still decides its outcome.
			Throw
		Catch ex As Exception
			' A server error whose text is X surfaces with the message clsDbSortie.Insert: Error
			' inserting record to table "Sortie": X. That prefix is identical for all three
			' overloads.
			Throw New ApplicationException("clsDbSortie.Insert: Error inserting record to table ""Sortie"": " & ex.Message, ex)
		End Try

	End Sub


End Class
