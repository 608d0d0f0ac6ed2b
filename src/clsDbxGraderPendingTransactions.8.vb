' Reads and deletes rows of the xGraderPendingTransactions table through ADO.NET, returning the
' rows as a clsDsxGraderPendingTransactions dataset or, for the pending-work query, a plain
' DataTable. Most methods take the caller's connection and transaction so they can join a larger
' unit of work, while one Delete overload and GetPendingTransactions open and close their own
' connection from g_strConnectionString. The ParamArray lookups build their WHERE clause from
' parameter names, so each name must be "@" followed by a real column name. Errors are rewrapped
' as ApplicationException with the method name and the original as inner exception.
Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbxGraderPendingTransactions

  ' ***********************************************************************************************
  ' DataTable: xGraderPendingTransactions
  ' ***********************************************************************************************

#Region " --- xGraderPendingTransactions --- "

  ''' <summary>
  ''' Gets a clsDsxGraderPendingTransactions object containing 0 or more rows from
  '''   table xGraderPendingTransactions.
  '''   [GraderTransactionID] = @GraderTransactionID
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal guidGraderTransactionID As Guid) As clsDsxGraderPendingTransactions

    ' Filters on GraderTransactionID only; an ID with no match leaves the returned table empty
    ' instead of raising an error.
    Try
      Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], " & _
        "[ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], " & _
        "[ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], " & _
        "[DateProcessed], [DateFailed], [DateEntered] " & _
        "FROM [xGraderPendingTransactions] " & _
        "WHERE [GraderTransactionID] = @GraderTransactionID"

      ' Passing stTransaction enlists the command in the caller's transaction; ADO.NET rejects a
      ' command that lacks it on a connection that has one pending, and Nothing is accepted when
      ' no transaction is open.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsxGraderPendingTransactions
          ' Fill puts the rows into the dataset's table named xGraderPendingTransactions, so
          ' callers must read that table rather than the first one.
          sdaAdapter.Fill(GetDataSet, "xGraderPendingTransactions")
        End Using
      End Using

    Catch eX As Threading.ThreadAbortException
      ' A thread abort is rethrown as-is so it is not disguised as a data error by the wrapper
      ' below.
      Throw

    Catch eX As Exception
      Throw New ApplicationException("clsDbxGraderPendingTransactions.GetDataSet: Error retrieving " & _
        "data from table ""xGraderPendingTransactions"": " & eX.Message, eX)
    End Try

  End Function

  ''' <summary>
  ''' Gets a clsDsxGraderPendingTransactions object with 1 row from table xGraderPendingTransactions.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal guidGraderTransactionID As Guid) As clsDsxGraderPendingTransactions

    ' Runs the same query as GetDataSet, and the result holds every row whose ID matches, as the
    ' SQL adds no row limit.
    Try
      Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], " & _
        "[ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], " & _
        "[ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], " & _
        "[DateProcessed], [DateFailed], [DateEntered] " & _
        "FROM [xGraderPendingTransactions] " & _
        "WHERE [GraderTransactionID] = @GraderTransactionID"

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecord = New clsDsxGraderPendingTransactions
          sdaAdapter.Fill(GetRecord, "xGraderPendingTransactions")
        End Using
      End Using

    Catch eX As Threading.ThreadAbortException
      Throw

    Catch eX As Exception
      Throw New ApplicationException("clsDbxGraderPendingTransactions.GetRecord: Error retrieving " & _
        "data from table ""xGraderPendingTransactions"": " & eX.Message, eX)
    End Try

  End Function

  ''' <summary>
  ''' Gets a clsDsxGraderPendingTransactions object containing 0 or more rows from table xGraderPendingTransactions.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPendingTransactions

    Try
      Dim strSQL As String
      Dim aList As New List(Of String)

      strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], " & _
        "[ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], " & _
        "[ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], " & _
        "[DateProcessed], [DateFailed], [DateEntered] " & _
        "FROM [xGraderPendingTransactions]"

      ' Each parameter becomes one equality test whose column name is its parameter name without
      ' the '@'; for example @BatchNo and @IsProcessed give "WHERE [BatchNo] = @BatchNo AND
      ' [IsProcessed] = @IsProcessed".
      For Each spParam As SqlParameter In aspParams
        ' The name is pasted into the SQL text as the column, so a name without '@' is rejected
        ' before any SQL is built.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Trim removes '@' from both ends, so "@LotNo" becomes the column [LotNo].
        aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next spParam
      ' With no parameters no WHERE clause is added and the whole table is returned.
      If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        ' The same parameter objects supply the values that the generated WHERE text refers to by
        ' name.
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecord = New clsDsxGraderPendingTransactions
          sdaAdapter.Fill(GetRecord, "xGraderPendingTransactions")
        End Using
      End Using

    Catch eX As Threading.ThreadAbortException
      Throw

    Catch eX As Exception
      Throw New ApplicationException("clsDbxGraderPendingTransactions.GetRecord: Error retrieving " & _
        "data from table ""xGraderPendingTransactions"": " & eX.Message, eX)
    End Try

  End Function

  ''' <summary>
  ''' Gets a clsDsxGraderPendingTransactions object containing 0 or more rows from
  '''   table xGraderPendingTransactions. Uses a LIKE comparison when string parameters are
  '''   passed, instead of a = comparison.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPendingTransactions

    Try
      Dim strSQL As String
      Dim aList As New List(Of String)

      strSQL = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], " & _
        "[ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], " & _
        "[ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], " & _
        "[DateProcessed], [DateFailed], [DateEntered] " & _
        "FROM [xGraderPendingTransactions]"

      ' Each parameter picks its test from its value type: DBNull gives IS NULL, a String gives
      ' LIKE, and anything else gives =.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ElseIf TypeOf spParam.Value Is DBNull Then
          ' "= NULL" matches no row under the default ANSI_NULLS setting, so IS NULL is used.
          aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] IS NULL")
        ElseIf TypeOf spParam.Value Is String Then
          ' The caller's string is used as the LIKE pattern, so it may carry % or _ wildcards; for
          ' example @LotNo = "L12%" matches L12 and L123, and a string without wildcards acts like
          ' an exact match.
          aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          ' Non-string values such as Guid, dates or numbers are compared exactly, as in
          ' GetRecord.
          aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next spParam
      If aList.Count > 0 Then strSQL &= " WHERE " & Join(aList.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecordLike = New clsDsxGraderPendingTransactions
          sdaAdapter.Fill(GetRecordLike, "xGraderPendingTransactions")
        End Using
      End Using

    Catch eX As Threading.ThreadAbortException
      Throw

    Catch eX As Exception
      Throw New ApplicationException("clsDbxGraderPendingTransactions.GetRecord: Error retrieving " & _
        "data from table ""xGraderPendingTransactions"": " & eX.Message, eX)
    End Try

  End Function

  ''' <summary>
  ''' Deletes a record from table xGraderPendingTransactions.
  ''' </summary>
  Friend Overloads Shared Sub Delete(ByVal guidGraderTransactionID As Guid)

    ' Opens its own connection with no transaction, so the delete takes effect at once and cannot
    ' be rolled back by any caller's transaction. A missing ID deletes nothing and raises no
    ' error, since the affected-row count is ignored.
    Try
      Dim strSQL As String

      strSQL = "DELETE FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using

    Catch eX As Threading.ThreadAbortException
      Throw

    Catch eX As Exception
      Throw New ApplicationException("clsDbxGraderPendingTransactions.Delete: Error deleting " & _
        "data from table ""xGraderPendingTransactions"": " & eX.Message, eX)
    End Try

  End Sub

  ''' <summary>
  ''' Deletes a record from table xGraderPendingTransactions.
  ''' </summary>
  Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidGraderTransactionID As Guid)

    ' The caller's connection must already be open, as ExecuteNonQuery does not open it. If that
    ' connection has a pending transaction, the overload that takes stTransaction must be used
    ' instead.
    Try
      Dim strSQL As String

      strSQL = "DELETE FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
        scCommand.ExecuteNonQuery()
      End Using

    Catch eX As Threading.ThreadAbortException
      Throw

    Catch eX As Exception
      Throw New ApplicationException("clsDbxGraderPendingTransactions.Delete: Error deleting " & _
        "data from table ""xGraderPendingTransactions"": " & eX.Message, eX)
    End Try

  End Sub

  ''' <summary>
  ''' Deletes a record from table xGraderPendingTransactions.
  ''' </summary>
  Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, ByVal guidGraderTransactionID As Guid)

    ' The delete becomes permanent only when the caller commits stTransaction; a rollback restores
    ' the row.
    Try
      Dim strSQL As String

      strSQL = "DELETE FROM [xGraderPendingTransactions] WHERE [GraderTransactionID] = @GraderTransactionID"

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@GraderTransactionID", guidGraderTransactionID)
        scCommand.ExecuteNonQuery()
      End Using

    Catch eX As Threading.ThreadAbortException
      Throw

    Catch eX As Exception
      Throw New ApplicationException("clsDbxGraderPendingTransactions.Delete: Error deleting " & _
        "data from table ""xGraderPendingTransactions"": " & eX.Message, eX)
    End Try

  End Sub

  ''' <summary>
  ''' Gets pending graders transaction
  ''' </summary>
  Friend Shared Function GetPendingTransactions(ByVal intNoOfReties As Integer) As DataTable

    ' Returns rows still waiting to be handled: not processed and retried fewer times than the
    ' limit. For example, a limit of 3 returns rows whose NoOfRetries is 0, 1 or 2, and a row
    ' reaching 3 stops appearing. Rows with NULL in IsProcessed or NoOfRetries never match,
    ' because comparisons with NULL are not true.
    Try
      Dim strSQL As String = "SELECT [GraderTransactionID], [BatchNo], [LabelTransactionNo], " & _
        "[ProductCode], [GradeCode], [GrowerID], [FieldID], [LotNo], [OperatorCode], [PackedOnDate], " & _
        "[ExpiryOffset], [BestBeforeDate], [TransactionPC], [TransactionNote], [IsProcessed], [NoOfRetries], " & _
        "[DateProcessed], [DateFailed], [DateEntered] " & _
        "FROM [xGraderPendingTransactions]"

      strSQL = strSQL & " WHERE IsProcessed=0 AND NoOfRetries < @NoOfRetries"


      ' Uses its own connection and no transaction, so it sees only committed data and cannot join
      ' a caller's unit of work.
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.Parameters.AddWithValue("@NoOfRetries", intNoOfReties)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            ' A plain DataTable is returned, with its columns inferred by Fill from the query, and
            ' it is named after the table to match the other methods.
            GetPendingTransactions = New DataTable("xGraderPendingTransactions")
            sdaAdapter.Fill(GetPendingTransactions)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch eX As Exception
      ' All failures, including the connection open, are wrapped with this method's name so the
      ' source can be traced.
      Throw New ApplicationException("clsDbxGraderPendingTransactions.GetPendingTransactions: Error retrieving " & _
        "data from table ""xGraderPendingTransactions"": " & eX.Message, eX)
    End Try

  End Function

#End Region


End Class
