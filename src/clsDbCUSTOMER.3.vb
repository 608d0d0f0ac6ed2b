' Reads and writes rows of the CUSTOMER table in SQL Server through ADO.NET, using only shared
' methods. The two Update overloads run on a connection and transaction that the caller supplies,
' and they leave committing or rolling back to that caller. Each read method opens its own
' connection from g_strConnectionString, fills a new clsDtCUSTOMER and closes the connection
' before it returns. Filters and partial updates arrive as SqlParameter objects. Each name,
' stripped of its '@', becomes a column name in the SQL text, while its value is sent as a bound
' parameter. Any failure other than a thread abort is rethrown as an ApplicationException that
' carries the original message and keeps the original error as InnerException.
Partial Friend NotInheritable Class clsDbCUSTOMER

  ''' <summary>
  ''' Update database table: CUSTOMER, using a transaction.
  ''' </summary>
  Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, lngfldCustomerID As Long, strfldCustomerCode As String, strfldCustomerName As String, strfldCustomerAddress As String, strfldCustomerCity As String, strfldCustomerState As String, strfldCustomerPostcode As String, strfldCustomerTel As String, _
   strfldCustomerFax As String, strfldCustomerEmail As String, strfldCustomerWeb As String, strfldCustomerABN As String, strfldCustomerContact1 As String, strfldCustomerContact2 As String, blnfldCustomerActive As Boolean?, lngfldCustomerPoints As Long?)
    ' Every column except the key is overwritten, so a caller changing one field must still pass
    ' the current values of all the others. The ParamArray overload below changes only the columns
    ' it is given.
    Try
      ' The key column appears only in the WHERE clause, so the ID cannot be changed here. An ID
      ' that matches no row updates nothing and raises no error, because the affected-row count
      ' from ExecuteNonQuery is not inspected.
      Dim strSQL As String = "UPDATE [CUSTOMER] SET [fldCustomerCode] = @fldCustomerCode, [fldCustomerName] = @fldCustomerName, [fldCustomerAddress] = @fldCustomerAddress, [fldCustomerCity] = @fldCustomerCity, [fldCustomerState] = @fldCustomerState, [fldCustomerPostcode] = @fldCustomerPostcode, [fldCustomerTel] = @fldCustomerTel, [fldCustomerFax] = @fldCustomerFax, [fldCustomerEmail] = @fldCustomerEmail, [fldCustomerWeb] = @fldCustomerWeb, [fldCustomerABN] = @fldCustomerABN, [fldCustomerContact1] = @fldCustomerContact1, [fldCustomerContact2] = @fldCustomerContact2, [fldCustomerActive] = @fldCustomerActive, [fldCustomerPoints] = @fldCustomerPoints WHERE [fldCustomerID] = @fldCustomerID"
      ' The command joins the caller's transaction, which must belong to scConnection. Opening,
      ' committing and closing stay with the caller, and only the command is disposed here.
      Using cmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        ' Create parameters.
        cmCommand.Parameters.Add("@fldCustomerID", SqlDbType.BigInt).Value = lngfldCustomerID
        ' Code and name get no DBNull mapping, unlike the fields that follow. A Nothing here
        ' leaves the parameter without a value, which SqlClient reports as a parameter that was
        ' not supplied, so callers pass both as strings.
        cmCommand.Parameters.Add("@fldCustomerCode", SqlDbType.VarChar).Value = strfldCustomerCode
        cmCommand.Parameters.Add("@fldCustomerName", SqlDbType.VarChar).Value = strfldCustomerName
        ' Nothing maps to DBNull, so the column becomes SQL NULL. An empty string is not Nothing
        ' and is stored as an empty string. The same pattern repeats for each optional text field
        ' below.
        If strfldCustomerAddress Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = strfldCustomerAddress
        End If
        If strfldCustomerCity Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = strfldCustomerCity
        End If
        If strfldCustomerState Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = strfldCustomerState
        End If
        If strfldCustomerPostcode Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = strfldCustomerPostcode
        End If
        If strfldCustomerTel Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = strfldCustomerTel
        End If
        If strfldCustomerFax Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = strfldCustomerFax
        End If
        If strfldCustomerEmail Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = strfldCustomerEmail
        End If
        If strfldCustomerWeb Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = strfldCustomerWeb
        End If
        If strfldCustomerABN Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = strfldCustomerABN
        End If
        If strfldCustomerContact1 Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = strfldCustomerContact1
        End If
        If strfldCustomerContact2 Is Nothing Then
          cmCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = strfldCustomerContact2
        End If
        ' For the nullable Boolean and Long, HasValue False becomes SQL NULL and otherwise the
        ' underlying value is sent. For example, True goes as bit 1, and 250 points goes as bigint
        ' 250.
        If Not blnfldCustomerActive.HasValue Then
          cmCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = blnfldCustomerActive
        End If
        If Not lngfldCustomerPoints.HasValue Then
          cmCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = DBNull.Value
        Else
          cmCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = lngfldCustomerPoints
        End If

        ' Execute Query.
        cmCommand.ExecuteNonQuery()

      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' The abort is rethrown as it is, so the general handler below does not wrap it. Every
      ' method in the class uses this same pair of handlers.
      Throw
    Catch ex As Exception
      ' Wrapping keeps the original exception as InnerException, so the number and details of a
      ' SqlException can still be reached through it.
      Throw New ApplicationException("clsDbCUSTOMER.Update: Error updating record in table ""CUSTOMER"": " & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Updates a record in the table. Allows for a partial update i.e. not all fields updated.
  ''' </summary>
  ''' <param name="scConnection">Connection to database.</param>
  ''' <param name="stTransaction">Transaction object to use.</param>
  ''' <param name="aspParams">Array of SQLParameter objects.</param>
  Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, lngfldCustomerID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
    ' Builds the SET list from the caller's parameters. For example, @fldCustomerName and
    ' @fldCustomerCity give "UPDATE [CUSTOMER] SET [fldCustomerName] = @fldCustomerName,
    ' [fldCustomerCity] = @fldCustomerCity WHERE [fldCustomerID] = @fldCustomerID".
    Dim strSQL As String
    Dim lstrFields As New List(Of String)
    Try
      For Each par As SqlClient.SqlParameter In aspParams
        ' The same text serves as the placeholder in the SQL and, once stripped, as the column
        ' name, so each name must start with '@'. A name such as 'fldCustomerName' is rejected
        ' before any SQL is built, and that exception is then wrapped again by the handler below.
        If Not par.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
        ' TrimStart removes every leading '@', so both '@fldCustomerTel' and '@@fldCustomerTel'
        ' yield the column [fldCustomerTel]. The name itself is left unchanged as the placeholder.
        lstrFields.Add("[" & par.ParameterName.TrimStart("@"c) & "] = " & par.ParameterName)
      Next
      strSQL = "UPDATE [CUSTOMER] SET " & Join(lstrFields.ToArray, ", ") & " WHERE [fldCustomerID] = @fldCustomerID"
      Using cmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        ' Create parameters.
        cmCommand.Parameters.Add("@fldCustomerID", SqlDbType.BigInt).Value = lngfldCustomerID
        ' The key is already bound from lngfldCustomerID, so callers list only the columns to
        ' change in aspParams. Parameters are matched by name, so the order in which they are
        ' added does not matter.
        cmCommand.Parameters.AddRange(aspParams)

        ' Execute Query.
        cmCommand.ExecuteNonQuery()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.Update: Error updating record in table ""CUSTOMER"": " & ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Returns a single CUSTOMER datarow
  ''' </summary>
  ''' <returns>clsDrCUSTOMER</returns>
  Friend Shared Function GetDataRow() As clsDrCUSTOMER
    ' With no filter, this reads the whole table and keeps the first row returned. Without an
    ' ORDER BY, the server decides which row comes first. An empty table yields Nothing.
    Dim objDr As clsDrCUSTOMER = Nothing
    Try
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
      ' Each call uses a new connection. Leaving the Using block closes and disposes it, even when
      ' Open or Fill throws.
      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            Using dt As New clsDtCUSTOMER
              daAdapter.Fill(dt)
              If dt.Rows.Count > 0 Then
                ' The DirectCast succeeds only if clsDtCUSTOMER creates its rows as clsDrCUSTOMER.
                ' Any rows after the first are discarded.
                objDr = DirectCast(dt.Rows(0), clsDrCUSTOMER)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDr
  End Function

  ''' <summary>
  ''' Returns a single CUSTOMER datarow based on the supplied parameters. Parameter names MUST match field names.
  ''' </summary>
  ''' <returns>clsDrCUSTOMER</returns>
  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrCUSTOMER
    ' Returns the first row that matches every supplied column value, or Nothing when no row
    ' matches.
    Dim objDr As clsDrCUSTOMER = Nothing
    Try
      Dim lstrFields As New List(Of String)
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
      For Each par As SqlClient.SqlParameter In aspParams
        If Not par.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
        ' Each parameter adds an equality test, and the tests are joined by AND. For example,
        ' @fldCustomerCode with 'C001' and @fldCustomerActive with True give "WHERE
        ' [fldCustomerCode] = @fldCustomerCode AND [fldCustomerActive] = @fldCustomerActive". Trim
        ' strips '@' from both ends of the name.
        lstrFields.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
      Next
      ' With no parameters, no WHERE clause is added. The call then behaves like the parameterless
      ' GetDataRow and returns the first row of the whole table.
      If lstrFields.Count > 0 Then
        strSQL = strSQL & " WHERE " & Join(lstrFields.ToArray, " AND ")
      End If

      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          ' The SqlParameter objects that named the columns are the ones bound here, so each
          ' placeholder in the text has a matching value.
          cmCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            Using dt As New clsDtCUSTOMER
              daAdapter.Fill(dt)
              ' Several rows may match, and only the first one read is returned.
              If dt.Rows.Count > 0 Then
                objDr = DirectCast(dt.Rows(0), clsDrCUSTOMER)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDr
  End Function

  ''' <summary>
  ''' Returns a single CUSTOMER datarow based on the supplied parameters. If parameter is a string then a "LIKE" comparison will be done. Parameter names MUST match field names.
  ''' </summary>
  ''' <returns>clsDrCUSTOMER</returns>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrCUSTOMER
    ' Works like the filtered GetDataRow, except that string values are compared with LIKE, and
    ' only the first match is kept.
    Dim objDr As clsDrCUSTOMER = Nothing
    Try
      Dim lstrFields As New List(Of String)
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
      For Each par As SqlClient.SqlParameter In aspParams
        If Not par.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
        ' LIKE is used only when the runtime type of the value is String. Numbers, Booleans and
        ' DBNull keep '='. The caller supplies any wildcards: 'Smi%' on @fldCustomerName matches
        ' names that begin with 'Smi', while 'Smith' without wildcards behaves like an exact
        ' match.
        If TypeOf par.Value Is String Then
          lstrFields.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
        Else
          lstrFields.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
        End If
      Next
      If lstrFields.Count > 0 Then
        strSQL = strSQL & " WHERE " & Join(lstrFields.ToArray, " AND ")
      End If

      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          ' The values travel as bound parameters, so wildcard characters take effect only through
          ' LIKE and never as SQL text.
          cmCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            Using dt As New clsDtCUSTOMER
              daAdapter.Fill(dt)
              If dt.Rows.Count > 0 Then
                objDr = DirectCast(dt.Rows(0), clsDrCUSTOMER)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDr
  End Function

  ''' <summary>
  ''' Returns a single CUSTOMER datarow
  ''' </summary>
  ''' <returns>DataRow</returns>
  Friend Shared Function GetDataRow(ByVal lngfldCustomerID As Long) As clsDrCUSTOMER
    ' Single lookup by key. An ID with no matching row returns Nothing rather than throwing.
    Dim objDr As clsDrCUSTOMER = Nothing
    Try
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER] WHERE [fldCustomerID] = @fldCustomerID"
      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          ' AddWithValue infers the SQL type from the Long, which gives BigInt, the same type that
          ' Update declares explicitly for the key.
          cmCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            Using dt As New clsDtCUSTOMER
              daAdapter.Fill(dt)
              If dt.Rows.Count > 0 Then
                objDr = DirectCast(dt.Rows(0), clsDrCUSTOMER)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataRow: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDr
  End Function

  ''' <summary>
  ''' Returns a DataTable containing all records from table: CUSTOMER.
  ''' </summary>
  ''' <returns>DataTable</returns>
  Friend Shared Function GetDataTable() As clsDtCUSTOMER
    ' Returns a table that is empty when CUSTOMER has no rows. A failure throws instead of
    ' returning Nothing.
    Dim objDt As clsDtCUSTOMER
    Try
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            ' The table is created inside the Using blocks but is not disposed, because it is the
            ' result handed to the caller.
            objDt = New clsDtCUSTOMER
            daAdapter.Fill(objDt)
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDt
  End Function

  ''' <summary>
  ''' Returns a DataTable containing all records from table: CUSTOMER and sort results as per supplied order by clause.
  ''' </summary>
  ''' <param name="strOrderBy">Order by clause.</param>
  ''' <returns>DataTable</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtCUSTOMER
    ' The sort clause is checked against the pattern described below before any connection is
    ' opened.
    Dim objDt As clsDtCUSTOMER
    Try
      ' Only column names, each optionally followed by ASC or DESC and separated by commas,
      ' pass. So "[fldCustomerName] DESC, fldCustomerID" is accepted, while quotes, semicolons,
      ' parentheses, hyphens and other words are rejected. Nothing and the empty string both
      ' fail, since the pattern needs at least one column.
      If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
      ' strOrderBy is appended verbatim once it passes the check, so the server resolves the
      ' column names in it. An unknown column matches the pattern but fails at execution, and it
      ' is wrapped like any other SQL error.
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER] ORDER BY " & strOrderBy
      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            objDt = New clsDtCUSTOMER
            daAdapter.Fill(objDt)
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDt
  End Function

  ''' <summary>
  ''' Return records as per the supplied where clause and parameters. Returns all records if no parameters are supplied.
  ''' </summary>
  ''' <returns>DataTable</returns>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtCUSTOMER
    ' Returns every row that matches all the supplied column values, joined by AND.
    Dim objDt As clsDtCUSTOMER
    Try
      Dim lstrFields As New List(Of String)
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
      For Each par As SqlClient.SqlParameter In aspParams
        If Not par.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
        ' For example, @fldCustomerState with 'NSW' gives "WHERE [fldCustomerState] =
        ' @fldCustomerState". Only the parameter names enter the SQL text, and the values stay
        ' bound.
        lstrFields.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
      Next
      ' With no parameters, no WHERE clause is added and the whole table is returned, the same
      ' result as the parameterless GetDataTable.
      If lstrFields.Count > 0 Then
        strSQL = strSQL & " WHERE " & Join(lstrFields.ToArray, " AND ")
      End If

      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          cmCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            objDt = New clsDtCUSTOMER
            daAdapter.Fill(objDt)
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDt
  End Function

  ''' <summary>
  ''' Return records as per the supplied where clause and parameters. Sorted according to supplied order by clause. Returns all records if no parameters are supplied.
  ''' </summary>
  ''' <returns>DataTable</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtCUSTOMER
    ' Combines the equality filter of GetDataTable with the validated sort of the single-argument
    ' GetDataTableSort.
    Dim objDt As clsDtCUSTOMER
    Try
      Dim lstrFields As New List(Of String)
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
      For Each par As SqlClient.SqlParameter In aspParams
        If Not par.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
        lstrFields.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
      Next
      If lstrFields.Count > 0 Then
        strSQL = strSQL & " WHERE " & Join(lstrFields.ToArray, " AND ")
      End If
      ' The WHERE list is built before this check. As a result, a parameter name missing its '@'
      ' is reported before a bad sort clause.
      If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
      ' ORDER BY is appended after WHERE, because SQL requires that order. For example,
      ' @fldCustomerActive with True and 'fldCustomerName DESC' give "... WHERE
      ' [fldCustomerActive] = @fldCustomerActive ORDER BY fldCustomerName DESC".
      strSQL = strSQL & " ORDER BY " & strOrderBy

      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          cmCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            objDt = New clsDtCUSTOMER
            daAdapter.Fill(objDt)
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDt
  End Function

  ''' <summary>
  ''' Return records as per the supplied where clause and parameters. String parameters are compared using "LIKE". Returns all records if no parameters are supplied.
  ''' </summary>
  ''' <returns>DataTable</returns>
  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtCUSTOMER
    ' Returns every matching row, whereas GetDataRowLike keeps only the first.
    Dim objDt As clsDtCUSTOMER
    Try
      Dim lstrFields As New List(Of String)
      Dim strSQL As String = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
      For Each par As SqlClient.SqlParameter In aspParams
        If Not par.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
        ' Mixed filters are allowed. For example, @fldCustomerName with 'A%' and
        ' @fldCustomerActive with True give "WHERE [fldCustomerName] LIKE @fldCustomerName AND
        ' [fldCustomerActive] = @fldCustomerActive".
        If TypeOf par.Value Is String Then
          lstrFields.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
        Else
          lstrFields.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
        End If
      Next
      ' With no parameters, no WHERE clause is added and the whole table is returned.
      If lstrFields.Count > 0 Then
        strSQL = strSQL & " WHERE " & Join(lstrFields.ToArray, " AND ")
      End If

      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using cmCommand As New Data.SqlClient.SqlCommand(strSQL, scConnection)
          cmCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New Data.SqlClient.SqlDataAdapter(cmCommand)
            objDt = New clsDtCUSTOMER
            daAdapter.Fill(objDt)
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
    End Try
    Return objDt
  End Function

End Class
