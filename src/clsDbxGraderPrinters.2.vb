' Reads and updates rows of the xGraderPrinters table, where each row describes a grader printer
' with an IP address and a left and a right bay, each bay carrying product, field, grower, vendor,
' lot and label values. Update is offered three ways: it opens its own connection from
' g_strConnectionString, or it uses a caller's open connection, or it uses a caller's connection
' and transaction. Each way has a fixed form that writes every column and a ParamArray form that
' writes only the columns named by the SqlParameters passed in. The readers fill a
' clsDtxGraderPrinters table through a SqlDataAdapter and return its first row, or Nothing when
' nothing matches. Every method lets ThreadAbortException pass unchanged and wraps any other
' failure in an ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxGraderPrinters

    ''' <summary>
    ''' Overwrites all seventeen data columns of the row whose GraderPrinterID matches, on a
    ''' connection it opens and disposes itself, so each call is a separate unit of work outside any
    ''' caller transaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal intGraderPrinterID As Integer, _
            ByVal strGraderPrinterNo As String, _
            ByVal strGraderPrinterIPAddress As String, _
            ByVal intLeftBayNo As Integer, _
            ByVal strLeftBayProductCode As String, _
            ByVal strLeftBayFieldID As String, _
            ByVal strLeftBayGrowerID As String, _
            ByVal strLeftBayVendorID As String, _
            ByVal strLeftBayLotNo As String, _
            ByVal strLeftBayLabelName As String, _
            ByVal intRightBayNo As Integer, _
            ByVal strRightBayProductCode As String, _
            ByVal strRightBayFieldID As String, _
            ByVal strRightBayGrowerID As String, _
            ByVal strRightBayVendorID As String, _
            ByVal strRightBayLotNo As String, _
            ByVal strRightBayLabelName As String, _
            ByVal blnIsActive As Boolean)

        Try
            ' The statement assigns every column, so a caller who only wants to change one value
            ' must still pass the current values of all the others, or they are overwritten. The
            ' WHERE clause limits the change to at most the single row with the given ID.
            Const strSQL As String = "UPDATE [xGraderPrinters] SET [GraderPrinterNo] = @GraderPrinterNo, [GraderPrinterIPAddress] = @GraderPrinterIPAddress, [LeftBayNo] = @LeftBayNo, [LeftBayProductCode] = @LeftBayProductCode, [LeftBayFieldID] = @LeftBayFieldID, [LeftBayGrowerID] = @LeftBayGrowerID, [LeftBayVendorID] = @LeftBayVendorID, [LeftBayLotNo] = @LeftBayLotNo, [LeftBayLabelName] = @LeftBayLabelName, [RightBayNo] = @RightBayNo, [RightBayProductCode] = @RightBayProductCode, [RightBayFieldID] = @RightBayFieldID, [RightBayGrowerID] = @RightBayGrowerID, [RightBayVendorID] = @RightBayVendorID, [RightBayLotNo] = @RightBayLotNo, [RightBayLabelName] = @RightBayLabelName, [IsActive] = @IsActive WHERE [GraderPrinterID] = @GraderPrinterID"

            Using scConnection As New SqlConnection(g_strConnectionString)
                ' The connection must be open before ExecuteNonQuery. Opening it inside the Using
                ' block means a failed open still disposes the connection and reaches the Catch
                ' below.
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' SqlClient matches parameters to the statement by name, so the order of these
                    ' Add calls does not have to follow the column order in the SET list.
                    scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID
                    ' Unlike the two lot numbers, these string arguments get no Nothing-to-DBNull
                    ' conversion. A parameter whose Value is Nothing counts as not supplied, and
                    ' SQL Server rejects the command, so callers must pass a string here.
                    scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                    scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                    scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                    scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                    scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                    scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                    scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
                    ' A lot number of Nothing is sent as DBNull, so the column is set to SQL NULL.
                    ' An empty string is not treated as missing and is stored as an empty string.
                    If strLeftBayLotNo Is Nothing Then
                        scCommand.Parameters.Add("@LeftBayLotNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@LeftBayLotNo", SqlDbType.NVarChar).Value = strLeftBayLotNo
                    End If
                    scCommand.Parameters.Add("@LeftBayLabelName", SqlDbType.NVarChar).Value = strLeftBayLabelName
                    scCommand.Parameters.Add("@RightBayNo", SqlDbType.Int).Value = intRightBayNo
                    scCommand.Parameters.Add("@RightBayProductCode", SqlDbType.NVarChar).Value = strRightBayProductCode
                    scCommand.Parameters.Add("@RightBayFieldID", SqlDbType.NVarChar).Value = strRightBayFieldID
                    scCommand.Parameters.Add("@RightBayGrowerID", SqlDbType.NVarChar).Value = strRightBayGrowerID
                    scCommand.Parameters.Add("@RightBayVendorID", SqlDbType.NVarChar).Value = strRightBayVendorID
                    If strRightBayLotNo Is Nothing Then
                        scCommand.Parameters.Add("@RightBayLotNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RightBayLotNo", SqlDbType.NVarChar).Value = strRightBayLotNo
                    End If
                    scCommand.Parameters.Add("@RightBayLabelName", SqlDbType.NVarChar).Value = strRightBayLabelName
                    scCommand.Parameters.Add("@IsActive", SqlDbType.Bit).Value = blnIsActive
                    ' The affected-row count is discarded. An ID that matches no row changes
                    ' nothing and raises no error, so callers cannot tell a missing record from a
                    ' successful update.
                    scCommand.ExecuteNonQuery()
                End Using
                ' Close is explicit, but the enclosing Using would also close the connection when
                ' it disposes it, including on the error path.
                scConnection.Close()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            ' The abort is rethrown as it is, rather than wrapped, so callers see the real
            ' ThreadAbortException type and not the ApplicationException produced by the general
            ' handler below.
            Throw
        Catch oEx As Exception
            ' The new message names the method and table and appends the inner message. The
            ' original exception is kept as InnerException for the SQL error details.
            Throw New ApplicationException("clsDbxGraderPrinters.Update: Error updating record in table ""xGraderPrinters"": " & oEx.Message, oEx)
        End Try

    End Sub

    ''' <summary>
    ''' Partial update on its own connection: only the columns named by the parameters are set. Each
    ''' parameter name must be the column name with a leading '@', because the SET list is built
    ''' from those names.
    ''' </summary>
    Friend Shared Sub Update(ByVal intGraderPrinterID As Integer, _
            ByVal ParamArray aspParams() As SqlParameter)

        Dim strSQL As String             ' SQL UPDATE statement
        Dim objSPUpdateRecord As List(Of String)        ' SQL 'SET field=@param' statements

        objSPUpdateRecord = New List(Of String)

        Try

            ' Build "field=@parameter" SQL statement
            For Each spParam As SqlParameter In aspParams

                ' Ensure that the name of each SqlParameter has a '@' prefix
                If spParam.ParameterName.StartsWith("@") = False Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                                                 spParam.ParameterName))

                ' The column name is the parameter name minus its leading '@'. For example, a
                ' parameter "@LeftBayLotNo" yields "[LeftBayLotNo] = @LeftBayLotNo". If no
                ' parameters are passed, the SET list is empty, the server rejects the statement,
                ' and the error surfaces wrapped in ApplicationException.
                objSPUpdateRecord.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)

            Next

            ' Build UPDATE statement
            strSQL = "UPDATE [xGraderPrinters] SET " & String.Join(", ", objSPUpdateRecord.ToArray) _
                              & " WHERE [GraderPrinterID] = @GraderPrinterID"  ' Establish SQL statement

            ' Run UPDATE query
            Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
                ' Opened only after the SQL text is built, so a parameter name without '@' throws
                ' before any connection is made.
                scConnection.Open()
                Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                    ' Add specific Parameters
                    scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID

                    ' Add generic, ad-hoc, SqlParameters
                    scCommand.Parameters.AddRange(aspParams)
                    ' The caller's SqlParameter objects are attached to this command as they are,
                    ' so their Value, type and size settings decide what is written, including
                    ' DBNull for NULL.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.Update: Error updating record in table ""xGraderPrinters"": " & oEx.Message, oEx)
        End Try

    End Sub

    ''' <summary>
    ''' Same full-column update as the first overload, but on a connection the caller owns. The
    ''' connection must already be open, and it is neither opened, closed nor disposed here.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal intGraderPrinterID As Integer, _
            ByVal strGraderPrinterNo As String, _
            ByVal strGraderPrinterIPAddress As String, _
            ByVal intLeftBayNo As Integer, _
            ByVal strLeftBayProductCode As String, _
            ByVal strLeftBayFieldID As String, _
            ByVal strLeftBayGrowerID As String, _
            ByVal strLeftBayVendorID As String, _
            ByVal strLeftBayLotNo As String, _
            ByVal strLeftBayLabelName As String, _
            ByVal intRightBayNo As Integer, _
            ByVal strRightBayProductCode As String, _
            ByVal strRightBayFieldID As String, _
            ByVal strRightBayGrowerID As String, _
            ByVal strRightBayVendorID As String, _
            ByVal strRightBayLotNo As String, _
            ByVal strRightBayLabelName As String, _
            ByVal blnIsActive As Boolean)

        Try
            Const strSQL As String = "UPDATE [xGraderPrinters] SET [GraderPrinterNo] = @GraderPrinterNo, [GraderPrinterIPAddress] = @GraderPrinterIPAddress, [LeftBayNo] = @LeftBayNo, [LeftBayProductCode] = @LeftBayProductCode, [LeftBayFieldID] = @LeftBayFieldID, [LeftBayGrowerID] = @LeftBayGrowerID, [LeftBayVendorID] = @LeftBayVendorID, [LeftBayLotNo] = @LeftBayLotNo, [LeftBayLabelName] = @LeftBayLabelName, [RightBayNo] = @RightBayNo, [RightBayProductCode] = @RightBayProductCode, [RightBayFieldID] = @RightBayFieldID, [RightBayGrowerID] = @RightBayGrowerID, [RightBayVendorID] = @RightBayVendorID, [RightBayLotNo] = @RightBayLotNo, [RightBayLabelName] = @RightBayLabelName, [IsActive] = @IsActive WHERE [GraderPrinterID] = @GraderPrinterID"

            ' No Open call is made, so a closed connection makes ExecuteNonQuery fail, and that
            ' failure is reported through the wrapping ApplicationException below. Only the
            ' command is disposed when the block ends.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID
                scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
                ' As in the first overload, only the lot numbers map Nothing to DBNull, and the
                ' other string arguments must not be Nothing.
                If strLeftBayLotNo Is Nothing Then
                    scCommand.Parameters.Add("@LeftBayLotNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@LeftBayLotNo", SqlDbType.NVarChar).Value = strLeftBayLotNo
                End If
                scCommand.Parameters.Add("@LeftBayLabelName", SqlDbType.NVarChar).Value = strLeftBayLabelName
                scCommand.Parameters.Add("@RightBayNo", SqlDbType.Int).Value = intRightBayNo
                scCommand.Parameters.Add("@RightBayProductCode", SqlDbType.NVarChar).Value = strRightBayProductCode
                scCommand.Parameters.Add("@RightBayFieldID", SqlDbType.NVarChar).Value = strRightBayFieldID
                scCommand.Parameters.Add("@RightBayGrowerID", SqlDbType.NVarChar).Value = strRightBayGrowerID
                scCommand.Parameters.Add("@RightBayVendorID", SqlDbType.NVarChar).Value = strRightBayVendorID
                If strRightBayLotNo Is Nothing Then
                    scCommand.Parameters.Add("@RightBayLotNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RightBayLotNo", SqlDbType.NVarChar).Value = strRightBayLotNo
                End If
                scCommand.Parameters.Add("@RightBayLabelName", SqlDbType.NVarChar).Value = strRightBayLabelName
                scCommand.Parameters.Add("@IsActive", SqlDbType.Bit).Value = blnIsActive
                ' The row count is ignored here too, so a nonexistent ID passes silently.
                scCommand.ExecuteNonQuery()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.Update: Error updating record in table ""xGraderPrinters"": " & oEx.Message, oEx)
        End Try

    End Sub

    ''' <summary>
    ''' Partial update on the caller's open connection. It builds the SET list from parameter names
    ''' exactly as the self-connecting ParamArray overload does, and leaves the connection open
    ''' afterwards.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal intGraderPrinterID As Integer, _
            ByVal ParamArray aspParams() As SqlParameter)

        Dim strSQL As String             ' SQL UPDATE statement
        Dim objSPUpdateRecord As List(Of String)        ' SQL 'SET field=@param' statements

        objSPUpdateRecord = New List(Of String)

        Try

            ' Build "field=@parameter" SQL statement
            For Each spParam As SqlParameter In aspParams

                ' Ensure that the name of each SqlParameter has a '@' prefix
                If spParam.ParameterName.StartsWith("@") = False Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                                                 spParam.ParameterName))

                ' For example, parameters "@IsActive" and "@LeftBayNo" give "[IsActive] =
                ' @IsActive, [LeftBayNo] = @LeftBayNo", in the order they were passed.
                objSPUpdateRecord.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)

            Next

            ' Build UPDATE statement
            strSQL = "UPDATE [xGraderPrinters] SET " & String.Join(", ", objSPUpdateRecord.ToArray) _
                              & " WHERE [GraderPrinterID] = @GraderPrinterID"  ' Establish SQL statement

            ' Run UPDATE query
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' Add specific Parameters
                scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID

                ' Add generic, ad-hoc, SqlParameters
                scCommand.Parameters.AddRange(aspParams)
                ' The command runs without a transaction. If the caller has begun a transaction on
                ' this connection, it must use the transaction overload instead, because SqlClient
                ' refuses commands that omit the pending transaction.
                scCommand.ExecuteNonQuery()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.Update: Error updating record in table ""xGraderPrinters"": " & oEx.Message, oEx)
        End Try

    End Sub

    ''' <summary>
    ''' Full-column update enlisted in the caller's transaction. stTransaction must belong to
    ''' scConnection. Commit or rollback is left to the caller, and on failure nothing is rolled
    ''' back here, so the caller decides what happens to the transaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intGraderPrinterID As Integer, _
           ByVal strGraderPrinterNo As String, _
           ByVal strGraderPrinterIPAddress As String, _
           ByVal intLeftBayNo As Integer, _
           ByVal strLeftBayProductCode As String, _
           ByVal strLeftBayFieldID As String, _
           ByVal strLeftBayGrowerID As String, _
           ByVal strLeftBayVendorID As String, _
           ByVal strLeftBayLotNo As String, _
           ByVal strLeftBayLabelName As String, _
           ByVal intRightBayNo As Integer, _
           ByVal strRightBayProductCode As String, _
           ByVal strRightBayFieldID As String, _
           ByVal strRightBayGrowerID As String, _
           ByVal strRightBayVendorID As String, _
           ByVal strRightBayLotNo As String, _
           ByVal strRightBayLabelName As String, _
           ByVal blnIsActive As Boolean)

        Try
            Const strSQL As String = "UPDATE [xGraderPrinters] SET [GraderPrinterNo] = @GraderPrinterNo, [GraderPrinterIPAddress] = @GraderPrinterIPAddress, [LeftBayNo] = @LeftBayNo, [LeftBayProductCode] = @LeftBayProductCode, [LeftBayFieldID] = @LeftBayFieldID, [LeftBayGrowerID] = @LeftBayGrowerID, [LeftBayVendorID] = @LeftBayVendorID, [LeftBayLotNo] = @LeftBayLotNo, [LeftBayLabelName] = @LeftBayLabelName, [RightBayNo] = @RightBayNo, [RightBayProductCode] = @RightBayProductCode, [RightBayFieldID] = @RightBayFieldID, [RightBayGrowerID] = @RightBayGrowerID, [RightBayVendorID] = @RightBayVendorID, [RightBayLotNo] = @RightBayLotNo, [RightBayLabelName] = @RightBayLabelName, [IsActive] = @IsActive WHERE [GraderPrinterID] = @GraderPrinterID"

            ' Passing the transaction to the command constructor is what enlists the UPDATE. The
            ' change stays uncommitted until the caller commits.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID
                scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
                ' Nothing for a lot number becomes SQL NULL, matching the other full-column
                ' overloads.
                If strLeftBayLotNo Is Nothing Then
                    scCommand.Parameters.Add("@LeftBayLotNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@LeftBayLotNo", SqlDbType.NVarChar).Value = strLeftBayLotNo
                End If
                scCommand.Parameters.Add("@LeftBayLabelName", SqlDbType.NVarChar).Value = strLeftBayLabelName
                scCommand.Parameters.Add("@RightBayNo", SqlDbType.Int).Value = intRightBayNo
                scCommand.Parameters.Add("@RightBayProductCode", SqlDbType.NVarChar).Value = strRightBayProductCode
                scCommand.Parameters.Add("@RightBayFieldID", SqlDbType.NVarChar).Value = strRightBayFieldID
                scCommand.Parameters.Add("@RightBayGrowerID", SqlDbType.NVarChar).Value = strRightBayGrowerID
                scCommand.Parameters.Add("@RightBayVendorID", SqlDbType.NVarChar).Value = strRightBayVendorID
                If strRightBayLotNo Is Nothing Then
                    scCommand.Parameters.Add("@RightBayLotNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@RightBayLotNo", SqlDbType.NVarChar).Value = strRightBayLotNo
                End If
                scCommand.Parameters.Add("@RightBayLabelName", SqlDbType.NVarChar).Value = strRightBayLabelName
                scCommand.Parameters.Add("@IsActive", SqlDbType.Bit).Value = blnIsActive
                ' The exception path only wraps the error. The transaction is still the caller's
                ' responsibility to roll back.
                scCommand.ExecuteNonQuery()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.Update: Error updating record in table ""xGraderPrinters"": " & oEx.Message, oEx)
        End Try

    End Sub

    ''' <summary>
    ''' Partial update inside the caller's transaction. It combines the name-derived SET list of the
    ''' ParamArray overloads with the transaction enlistment of the previous overload.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
            ByVal intGraderPrinterID As Integer, _
            ByVal ParamArray aspParams() As SqlParameter)

        Dim strSQL As String             ' SQL UPDATE statement
        Dim objSPUpdateRecord As List(Of String)        ' SQL 'SET field=@param' statements

        objSPUpdateRecord = New List(Of String)

        Try

            ' Build "field=@parameter" SQL statement
            For Each spParam As SqlParameter In aspParams

                ' Ensure that the name of each SqlParameter has a '@' prefix
                If spParam.ParameterName.StartsWith("@") = False Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                                                 spParam.ParameterName))

                ' TrimStart strips only leading '@' characters, so the bracketed column name is
                ' the parameter name after its prefix.
                objSPUpdateRecord.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)

            Next

            ' Build UPDATE statement
            strSQL = "UPDATE [xGraderPrinters] SET " & String.Join(", ", objSPUpdateRecord.ToArray) _
                              & " WHERE [GraderPrinterID] = @GraderPrinterID"  ' Establish SQL statement

            ' Run UPDATE query
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                ' Add specific Parameters
                scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID

                ' Add generic, ad-hoc, SqlParameters
                scCommand.Parameters.AddRange(aspParams)
                ' Executes inside stTransaction. Neither a commit nor a rollback happens here.
                scCommand.ExecuteNonQuery()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.Update: Error updating record in table ""xGraderPrinters"": " & oEx.Message, oEx)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrxGraderPrinters
        ' Creates and fills object from DataSet

        Dim drxGraderPrinters As clsDrxGraderPrinters
        Dim strSQL As String

        drxGraderPrinters = Nothing

        Try
            ' There is no WHERE or ORDER BY, so which row counts as first is whatever order the
            ' server returns, and that order is not guaranteed to be stable between calls.
            strSQL = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]" ' SELECT SQL

            ' Select Record
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Execute SQL
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' Put all rows in a DataTable
                        Using dtxGraderPrinters As New clsDtxGraderPrinters
                            ' Fill loads every row of the table into memory even though only one
                            ' row is returned.
                            sdaAdapter.Fill(dtxGraderPrinters)

                            ' Return first row in DataTable, or Nothing if not available
                            If dtxGraderPrinters.Rows.Count > 0 Then
                                ' Only the first row is taken. When the table is empty the
                                ' variable keeps the Nothing it was given before the Try.
                                drxGraderPrinters = dtxGraderPrinters.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw (New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " & oEx.Message, oEx))
        End Try

        ' The result is either Nothing or a single row. Callers must test for Nothing before
        ' reading columns.
        Return drxGraderPrinters

    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal every supplied parameter value, with the
    ''' conditions joined by AND. Parameter names must be column names prefixed with '@'.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxGraderPrinters
        ' Creates and fills object from DataSet

        Dim drxGraderPrinters As clsDrxGraderPrinters
        Dim strSQL As String
        Dim spParam As SqlParameter
        Dim objSPGraderPrinters As List(Of String)

        drxGraderPrinters = Nothing

        Try

            objSPGraderPrinters = New List(Of String)

            strSQL = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"

            ' Build "field=@parameter" SQL statement
            For Each spParam In aspParams

                ' Ensure that the name of each SqlParameter has a '@' prefix
                If Not spParam.ParameterName.StartsWith("@") Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                                                 spParam.ParameterName))

                ' Trim removes '@' from both ends of the name, so "@GraderPrinterNo" gives
                ' "[GraderPrinterNo] = @GraderPrinterNo". Because the test is '=', a parameter
                ' whose Value is DBNull matches no rows under SQL Server's default ANSI_NULLS
                ' setting.
                objSPGraderPrinters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)

            Next

            ' Include each "field=@parameter" in the WHERE clause
            If objSPGraderPrinters.Count > 0 Then
                ' With no parameters the list is empty and no WHERE is added, so the call behaves
                ' like the parameterless GetDataRow. With two parameters the result reads, for
                ' example, "WHERE [LeftBayNo] = @LeftBayNo AND [IsActive] = @IsActive".
                strSQL = strSQL & " WHERE " & Join(objSPGraderPrinters.ToArray(), " AND ")
            End If

            ' Select Record
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The same SqlParameter objects that produced the WHERE text supply its
                    ' values, so each placeholder has a matching parameter.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Execute SQL
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' Put all rows in a DataTable
                        Using dtxGraderPrinters As New clsDtxGraderPrinters
                            sdaAdapter.Fill(dtxGraderPrinters)

                            ' Return first row in DataTable, or Nothing if not available
                            If dtxGraderPrinters.Rows.Count > 0 Then
                                drxGraderPrinters = dtxGraderPrinters.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw (New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " & oEx.Message, oEx))
        End Try

        Return drxGraderPrinters

    End Function

    ''' <summary>
    ''' Like the filtered GetDataRow, but string-valued parameters are compared with LIKE. Callers
    ''' can put SQL wildcards in the value and get the first matching row.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxGraderPrinters
        ' Creates and fills object from DataSet

        Dim drxGraderPrinters As clsDrxGraderPrinters
        Dim strSQL As String
        Dim spParam As SqlParameter
        Dim objSPGraderPrinters As List(Of String)

        drxGraderPrinters = Nothing

        Try

            objSPGraderPrinters = New List(Of String)

            strSQL = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters]"

            ' Build "field=@parameter" SQL statement
            For Each spParam In aspParams

                ' Ensure that the name of each SqlParameter has a '@' prefix
                If Not spParam.ParameterName.StartsWith("@") Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                                                 spParam.ParameterName))

                ' The choice is made on the runtime type of Value, not on SqlDbType. For example,
                ' a Value of "A1%" on "@LeftBayLotNo" gives "[LeftBayLotNo] LIKE @LeftBayLotNo"
                ' and matches lot numbers starting with A1, while a string without wildcards
                ' matches only that exact text.
                If TypeOf spParam.Value Is String Then
                    objSPGraderPrinters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Integers, Booleans and DBNull values fall through to an equality test.
                    objSPGraderPrinters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If

            Next

            ' Include each "field=@parameter" in the WHERE clause
            If objSPGraderPrinters.Count > 0 Then
                ' All conditions must hold together. An empty parameter list again selects from
                ' the unfiltered table.
                strSQL = strSQL & " WHERE " & Join(objSPGraderPrinters.ToArray(), " AND ")
            End If

            ' Select Record
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    ' Execute SQL
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' Put all rows in a DataTable
                        Using dtxGraderPrinters As New clsDtxGraderPrinters
                            ' Every matching row is loaded, but only the first is kept. With
                            ' several matches, which one comes first depends on the server's row
                            ' order.
                            sdaAdapter.Fill(dtxGraderPrinters)

                            ' Return first row in DataTable, or Nothing if not available
                            If dtxGraderPrinters.Rows.Count > 0 Then
                                drxGraderPrinters = dtxGraderPrinters.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw (New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " & oEx.Message, oEx))
        End Try

        Return drxGraderPrinters

    End Function

    ''' <summary>
    ''' Looks up a single row by its GraderPrinterID, returning Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal intGraderPrinterID As Integer) As clsDrxGraderPrinters
        ' Creates and fills object from DataSet

        Dim drxGraderPrinters As clsDrxGraderPrinters
        Dim strSQL As String

        drxGraderPrinters = Nothing

        Try
            strSQL = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive] FROM [xGraderPrinters] WHERE [GraderPrinterID] = @GraderPrinterID" ' SELECT SQL
            ' Select Record
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the SQL type from the Integer argument, which gives an
                    ' Int parameter matching the other overloads' explicit SqlDbType.Int.
                    scCommand.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

                    ' Execute SQL
                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' Put all rows in a DataTable
                        Using dtxGraderPrinters As New clsDtxGraderPrinters
                            sdaAdapter.Fill(dtxGraderPrinters)

                            ' Return first row in DataTable, or Nothing if not available
                            If dtxGraderPrinters.Rows.Count > 0 Then
                                ' Under the WHERE on GraderPrinterID, Rows(0) is the row with the
                                ' requested ID. If the ID is absent, the result stays Nothing.
                                drxGraderPrinters = dtxGraderPrinters.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch oEx As System.Threading.ThreadAbortException
            Throw
        Catch oEx As Exception
            Throw (New ApplicationException("clsDbxGraderPrinters.GetDataRow: Error retrieving data from table ""xGraderPrinters"": " & oEx.Message, oEx))
        End Try

        ' Callers such as edit forms must handle Nothing for an ID that no longer exists.
        Return drxGraderPrinters

    End Function

End Class
