' Reads and writes rows of the SQL Server table TRANSACTION through ADO.NET commands in which
' values always travel as parameters; only column names taken from parameter names and the
' caller's ORDER BY text are spliced into the SQL. The two Update overloads run on a connection
' and transaction the caller has already opened, so several writes can commit or roll back
' together. Every read opens its own connection from g_strConnectionString and closes it before
' returning. The filtered overloads build their SET or WHERE clause from the SqlParameter names,
' so each name must be "@" followed by an exact column name. Every method rethrows
' ThreadAbortException untouched and wraps any other failure in an ApplicationException that names
' the method and keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbTRANSACTION

#Region "Public Methods"

    ''' <summary>
    ''' Overwrites every data column of the row whose fldTransactionID matches, so the caller must
    ''' pass the complete intended state, not just the changed fields. It uses the caller's
    ''' connection and transaction and neither opens, commits nor rolls back. If no row has that ID,
    ''' nothing changes and no error is raised, because the affected-row count from ExecuteNonQuery
    ''' is not checked.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngfldTransactionID As Long, _
            ByVal strfldProductCode As String, _
            ByVal strfldGradeCode As String, _
            ByVal blnfldTransactionFresh As Boolean, _
            ByVal strfldPackageCode As String, _
            ByVal dtfldTransactionDateTime As DateTime, _
            ByVal intfldTransactionExpiryOffset As Integer, _
            ByVal dtfldTransactionExpiryDate As DateTime, _
            ByVal intfldTransactionPieces As Integer?, _
            ByVal decfldTransactionNetWeight As Decimal, _
            ByVal blnfldTransactionExport As Boolean, _
            ByVal shtfldOperatorCode As Short, _
            ByVal blnfldTransactionCarton As Boolean, _
            ByVal lngfldProductEAN As Long?, _
            ByVal lngfldTransactionStateID As Long?, _
            ByVal blnfldTransactionSold As Boolean?, _
            ByVal strfldTransactionPC As String, _
            ByVal lngfldBatchID As Long?, _
            ByVal blnfldTrasnactionMark As Boolean?, _
            ByVal strfldTrasnactionNote As String, _
            ByVal strfldTransactionSupplier As String, _
            ByVal decfldTransactionTareWeight As Decimal?, _
            ByVal decfldTransactionPrice As Decimal?, _
            ByVal strfldTransactionCustomer As String, _
            ByVal strfldExternalSerial As String, _
            ByVal strfldTransactionLot As String)

        Try
            ' The SET list names every column except the key, each bound to a parameter of the
            ' same name. Adding a column means editing this text, the parameter bindings below and
            ' the SELECT lists of all read methods together.
            Dim strSQL As String = "UPDATE [TRANSACTION] SET " & _
                    "[fldProductCode] = @fldProductCode, " & _
                    "[fldGradeCode] = @fldGradeCode, " & _
                    "[fldTransactionFresh] = @fldTransactionFresh, " & _
                    "[fldPackageCode] = @fldPackageCode, " & _
                    "[fldTransactionDateTime] = @fldTransactionDateTime, " & _
                    "[fldTransactionExpiryOffset] = @fldTransactionExpiryOffset, " & _
                    "[fldTransactionExpiryDate] = @fldTransactionExpiryDate, " & _
                    "[fldTransactionPieces] = @fldTransactionPieces, " & _
                    "[fldTransactionNetWeight] = @fldTransactionNetWeight, " & _
                    "[fldTransactionExport] = @fldTransactionExport, " & _
                    "[fldOperatorCode] = @fldOperatorCode, " & _
                    "[fldTransactionCarton] = @fldTransactionCarton, " & _
                    "[fldProductEAN] = @fldProductEAN, " & _
                    "[fldTransactionStateID] = @fldTransactionStateID, " & _
                    "[fldTransactionSold] = @fldTransactionSold, " & _
                    "[fldTransactionPC] = @fldTransactionPC, " & _
                    "[fldBatchID] = @fldBatchID, " & _
                    "[fldTrasnactionMark] = @fldTrasnactionMark, " & _
                    "[fldTrasnactionNote] = @fldTrasnactionNote, " & _
                    "[fldTransactionSupplier] = @fldTransactionSupplier, " & _
                    "[fldTransactionTareWeight] = @fldTransactionTareWeight, " & _
                    "[fldTransactionPrice] = @fldTransactionPrice, " & _
                    "[fldTransactionCustomer] = @fldTransactionCustomer, " & _
                    "[fldExternalSerial] = @fldExternalSerial, " & _
                    "[fldTransactionLot] = @fldTransactionLot " & _
                    "WHERE [fldTransactionID] = @fldTransactionID"
            ' Passing stTransaction enlists the command in the caller's transaction. SqlClient
            ' will not run a command on a connection with a pending local transaction unless that
            ' transaction is set, so scConnection and stTransaction must belong together.
            Using cmdTransaction As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdTransaction.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                ' ProductCode, GradeCode and PackageCode are bound exactly as given, so the caller
                ' is expected to supply them. Only the later optional string arguments are turned
                ' into DBNull when they are Nothing.
                cmdTransaction.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                cmdTransaction.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
                cmdTransaction.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
                cmdTransaction.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
                cmdTransaction.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
                cmdTransaction.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
                cmdTransaction.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
                ' Each optional argument maps an empty Nullable, or a Nothing string, to
                ' DBNull.Value, which SqlClient sends as SQL NULL. For example,
                ' intfldTransactionPieces = Nothing stores NULL, while 0 stores 0.
                If intfldTransactionPieces.HasValue = False Then
                    cmdTransaction.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
                End If
                ' Net weight is bound as SQL money and is always required, whereas tare weight and
                ' price further down may be NULL.
                cmdTransaction.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
                cmdTransaction.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
                ' The operator code arrives as a Short and is bound as SmallInt, so its range is
                ' already limited to -32768..32767 by the argument type.
                cmdTransaction.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                cmdTransaction.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
                If lngfldProductEAN.HasValue = False Then
                    cmdTransaction.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
                End If
                If lngfldTransactionStateID.HasValue = False Then
                    cmdTransaction.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
                End If
                If blnfldTransactionSold.HasValue = False Then
                    cmdTransaction.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
                End If
                ' String arguments are tested with Is Nothing only, so an empty string is stored
                ' as an empty value, not as NULL.
                If strfldTransactionPC Is Nothing Then
                    cmdTransaction.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
                End If
                If lngfldBatchID.HasValue = False Then
                    cmdTransaction.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
                End If
                If blnfldTrasnactionMark.HasValue = False Then
                    cmdTransaction.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
                End If
                If strfldTrasnactionNote Is Nothing Then
                    cmdTransaction.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
                End If
                If strfldTransactionSupplier Is Nothing Then
                    cmdTransaction.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
                End If
                If decfldTransactionTareWeight.HasValue = False Then
                    cmdTransaction.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
                End If
                If decfldTransactionPrice.HasValue = False Then
                    cmdTransaction.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
                End If
                If strfldTransactionCustomer Is Nothing Then
                    cmdTransaction.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
                End If
                ' The serial and lot values are bound as NVarChar, unlike the VarChar used for the
                ' other strings, so these two are sent to the server as Unicode text.
                If strfldExternalSerial Is Nothing Then
                    cmdTransaction.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
                End If
                If strfldTransactionLot Is Nothing Then
                    cmdTransaction.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdTransaction.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
                End If
                ' Any SQL error raised here, such as a constraint violation, reaches the Catch
                ' below and is rethrown wrapped. Whether to roll back the caller's transaction is
                ' left to the caller.
                cmdTransaction.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException is caught ahead of the general handler and rethrown as is, so
            ' an aborted thread is not reported as a database error.
            Throw
        Catch ex As Exception
            ' The wrapper keeps the original exception as InnerException and prefixes the method
            ' and table name, so callers that catch ApplicationException can still reach the
            ' SqlException details.
            Throw New ApplicationException("clsDbTRANSACTION.Update: Error updating record in table ""TRANSACTION"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngfldTransactionID As Long, _
            ByVal ParamArray aspParams() As SqlParameter)

        Dim strSQL As String
        ' Collects one "[column] = @name" fragment per parameter, in the order the parameters were
        ' passed.
        Dim alstrParams As New List(Of String)

        Try
            ' generate individual update strings for each parameter
            For Each spParam As SqlParameter In aspParams
                ' Each name serves as both the column and the placeholder, so a missing "@" is
                ' rejected before any SQL is built. The throw is inside the Try, so it reaches the
                ' caller wrapped in the update error message.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TrimStart removes the leading "@" for the column part only, and the result must
                ' match a column name exactly. A parameter named "@fldTransactionID" would
                ' duplicate the key parameter added below, and the command would fail.
                alstrParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters, the SET list is empty and the statement is not valid SQL. The
            ' call then fails at ExecuteNonQuery and is reported as an update error, so at least
            ' one parameter is required.
            strSQL = "UPDATE [TRANSACTION] SET " & _
                         String.Join(", ", alstrParams.ToArray) & " " & _
                         "WHERE [fldTransactionID] = @fldTransactionID"

            Using cmdTransaction As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdTransaction.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                ' AddRange attaches the caller's own SqlParameter objects. SqlClient lets a
                ' parameter belong to only one parameter collection, so fresh SqlParameter
                ' instances are needed for each call.
                cmdTransaction.Parameters.AddRange(aspParams)
                cmdTransaction.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.Update: Error updating record in table ""TRANSACTION"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty. The query has
    ''' neither WHERE nor ORDER BY, so which row comes first is up to the server, and the whole
    ''' table is read into memory to take that one row.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrTRANSACTION

        Dim drTRANSACTION As clsDrTRANSACTION = Nothing

        Try
            ' This column list is repeated in every read method and must stay in step with the
            ' columns of clsDtTRANSACTION, because Fill maps result columns onto table columns by
            ' name.
            Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], " & _
                    "[fldGradeCode], [fldTransactionFresh], [fldPackageCode], " & _
                    "[fldTransactionDateTime], [fldTransactionExpiryOffset], " & _
                    "[fldTransactionExpiryDate], [fldTransactionPieces], " & _
                    "[fldTransactionNetWeight], [fldTransactionExport], " & _
                    "[fldOperatorCode], [fldTransactionCarton], " & _
                    "[fldProductEAN], [fldTransactionStateID], " & _
                    "[fldTransactionSold], [fldTransactionPC], " & _
                    "[fldBatchID], [fldTrasnactionMark], " & _
                    "[fldTrasnactionNote], [fldTransactionSupplier], " & _
                    "[fldTransactionTareWeight], [fldTransactionPrice], " & _
                    "[fldTransactionCustomer], [fldExternalSerial], " & _
                    "[fldTransactionLot] " & _
                    "FROM [TRANSACTION]"
            ' Reads open a private connection from the global connection string instead of taking
            ' one from the caller, so they run outside any transaction an Update caller holds
            ' open.
            Using cnDatabase As New SqlConnection(g_strConnectionString)
                cnDatabase.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnDatabase)
                    Using adpTRANSACTIONTableAdapter As New SqlDataAdapter(cmdSelect)
                        Using dt As New clsDtTRANSACTION
                            adpTRANSACTIONTableAdapter.Fill(dt)
                            ' An empty result leaves drTRANSACTION as Nothing, which is what the
                            ' caller receives when no row is found.
                            If dt.Rows.Count > 0 Then
                                ' DirectCast assumes clsDtTRANSACTION creates its rows as
                                ' clsDrTRANSACTION. The row stays attached to that table, and the
                                ' method returns the row itself.
                                drTRANSACTION = DirectCast(dt.Rows(0), clsDrTRANSACTION)
                            End If
                        End Using
                    End Using
                End Using
                cnDatabase.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataRow: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
        End Try

        Return drTRANSACTION
    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal all the given parameter values, combined with AND,
    ''' or Nothing if no row does. With no parameters, no WHERE is added and it reads the whole
    ''' table like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrTRANSACTION

        Dim drTRANSACTION As clsDrTRANSACTION = Nothing

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstrParams As New List(Of String)

            strSQL = "SELECT [fldTransactionID], [fldProductCode], " & _
                        "[fldGradeCode], [fldTransactionFresh], " & _
                        "[fldPackageCode], [fldTransactionDateTime], " & _
                        "[fldTransactionExpiryOffset], [fldTransactionExpiryDate], " & _
                        "[fldTransactionPieces], [fldTransactionNetWeight], " & _
                        "[fldTransactionExport], [fldOperatorCode], " & _
                        "[fldTransactionCarton], [fldProductEAN], " & _
                        "[fldTransactionStateID], [fldTransactionSold], " & _
                        "[fldTransactionPC], [fldBatchID], " & _
                        "[fldTrasnactionMark], [fldTrasnactionNote], " & _
                        "[fldTransactionSupplier], [fldTransactionTareWeight], " & _
                        "[fldTransactionPrice], [fldTransactionCustomer], " & _
                        "[fldExternalSerial], " & _
                        "[fldTransactionLot] " & _
                        "FROM [TRANSACTION]"

            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, parameters "@fldBatchID" = 7 and "@fldTransactionSold" = True give
                ' WHERE [fldBatchID] = @fldBatchID AND [fldTransactionSold] = @fldTransactionSold.
                ' A value of DBNull.Value produces "= NULL", which matches no row under the
                ' default ANSI_NULLS setting.
                alstrParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alstrParams.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrParams.ToArray, " AND ")
            End If

            Using cnDatabase As New SqlConnection(g_strConnectionString)
                cnDatabase.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnDatabase)
                    ' The parameters added are the same objects whose names built the WHERE
                    ' clause, so every placeholder has a matching parameter.
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using adpTRANSACTIONTableAdapter As New SqlDataAdapter(cmdSelect)
                        Using dt As New clsDtTRANSACTION
                            adpTRANSACTIONTableAdapter.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                drTRANSACTION = DirectCast(dt.Rows(0), clsDrTRANSACTION)
                            End If
                        End Using
                    End Using
                End Using
                cnDatabase.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataRow: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
        End Try

        Return drTRANSACTION
    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrTRANSACTION

        Dim drTRANSACTION As clsDrTRANSACTION = Nothing

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstrParams As New List(Of String)

            strSQL = "SELECT [fldTransactionID], [fldProductCode], " & _
                        "[fldGradeCode], [fldTransactionFresh], " & _
                        "[fldPackageCode], [fldTransactionDateTime], " & _
                        "[fldTransactionExpiryOffset], [fldTransactionExpiryDate], " & _
                        "[fldTransactionPieces], [fldTransactionNetWeight], " & _
                        "[fldTransactionExport], [fldOperatorCode], " & _
                        "[fldTransactionCarton], [fldProductEAN], " & _
                        "[fldTransactionStateID], [fldTransactionSold], " & _
                        "[fldTransactionPC], [fldBatchID], " & _
                        "[fldTrasnactionMark], [fldTrasnactionNote], " & _
                        "[fldTransactionSupplier], [fldTransactionTareWeight], " & _
                        "[fldTransactionPrice], [fldTransactionCustomer], " & _
                        "[fldExternalSerial], " & _
                        "[fldTransactionLot] " & _
                        "FROM [TRANSACTION]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice rests on the runtime type of Value, not on the parameter's SqlDbType.
                ' A String value therefore always gets LIKE, while numbers, booleans, dates or
                ' DBNull get =.
                If TypeOf (spParam.Value) Is String Then
                    alstrParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If alstrParams.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrParams.ToArray, " AND ")
            End If

            Using cnDatabase As New SqlConnection(g_strConnectionString)
                cnDatabase.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnDatabase)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using adpTRANSACTIONTableAdapter As New SqlDataAdapter(cmdSelect)
                        Using dt As New clsDtTRANSACTION
                            adpTRANSACTIONTableAdapter.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                drTRANSACTION = DirectCast(dt.Rows(0), clsDrTRANSACTION)
                            End If
                        End Using
                    End Using
                End Using
                cnDatabase.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataRow: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
        End Try

        Return drTRANSACTION
    End Function

    ''' <summary>
    ''' Fetches the row with the given ID, or Nothing when no row has it. The result is the first
    ''' row of the filled table, so if several rows shared that ID, only one would be returned.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngfldTransactionID As Long) As clsDrTRANSACTION

        Dim drTRANSACTION As clsDrTRANSACTION = Nothing

        Try
            Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], " & _
                    "[fldGradeCode], [fldTransactionFresh], [fldPackageCode], " & _
                    "[fldTransactionDateTime], [fldTransactionExpiryOffset], " & _
                    "[fldTransactionExpiryDate], [fldTransactionPieces], " & _
                    "[fldTransactionNetWeight], [fldTransactionExport], " & _
                    "[fldOperatorCode], [fldTransactionCarton], " & _
                    "[fldProductEAN], [fldTransactionStateID], " & _
                    "[fldTransactionSold], [fldTransactionPC], " & _
                    "[fldBatchID], [fldTrasnactionMark], " & _
                    "[fldTrasnactionNote], [fldTransactionSupplier], " & _
                    "[fldTransactionTareWeight], [fldTransactionPrice], " & _
                    "[fldTransactionCustomer], [fldExternalSerial], " & _
                    "[fldTransactionLot] " & _
                    "FROM [TRANSACTION] " & _
                    "WHERE [fldTransactionID] = @fldTransactionID"
            Using cnDatabase As New SqlConnection(g_strConnectionString)
                cnDatabase.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnDatabase)
                    ' AddWithValue infers the SQL type from the Long argument as bigint, the same
                    ' type Update binds explicitly for this parameter.
                    cmdSelect.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)
                    Using adpTRANSACTIONTableAdapter As New SqlDataAdapter(cmdSelect)
                        Using dt As New clsDtTRANSACTION
                            adpTRANSACTIONTableAdapter.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                drTRANSACTION = DirectCast(dt.Rows(0), clsDrTRANSACTION)
                            End If
                        End Using
                    End Using
                End Using
                cnDatabase.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataRow: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
        End Try

        Return drTRANSACTION
    End Function

    ''' <summary>
    ''' Returns every row of the table as a new clsDtTRANSACTION. An empty table gives an empty
    ''' DataTable rather than Nothing, because the table is created before Fill, and any failure
    ''' throws instead of returning.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtTRANSACTION

        Dim dtTRANSACTION As clsDtTRANSACTION
        Try
            Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], " & _
                    "[fldGradeCode], [fldTransactionFresh], [fldPackageCode], " & _
                    "[fldTransactionDateTime], [fldTransactionExpiryOffset], " & _
                    "[fldTransactionExpiryDate], [fldTransactionPieces], " & _
                    "[fldTransactionNetWeight], [fldTransactionExport], " & _
                    "[fldOperatorCode], [fldTransactionCarton], " & _
                    "[fldProductEAN], [fldTransactionStateID], " & _
                    "[fldTransactionSold], [fldTransactionPC], " & _
                    "[fldBatchID], [fldTrasnactionMark], " & _
                    "[fldTrasnactionNote], [fldTransactionSupplier], " & _
                    "[fldTransactionTareWeight], [fldTransactionPrice], " & _
                    "[fldTransactionCustomer], [fldExternalSerial], " & _
                    "[fldTransactionLot] " & _
                    "FROM [TRANSACTION]"
            Using cnDatabase As New SqlConnection(g_strConnectionString)
                cnDatabase.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnDatabase)
                    Using adpTRANSACTIONTableAdapter As New SqlDataAdapter(cmdSelect)
                        ' The table is created but not placed in a Using, because ownership passes
                        ' to the caller along with the return value.
                        dtTRANSACTION = New clsDtTRANSACTION
                        adpTRANSACTIONTableAdapter.Fill(dtTRANSACTION)
                    End Using
                End Using
                cnDatabase.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
        End Try

        Return dtTRANSACTION
    End Function

    ''' <summary>
    ''' Returns all rows sorted by the caller's ORDER BY text. That text cannot be sent as a
    ''' parameter, so it is appended to the SQL after the pattern check below.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtTRANSACTION

        Dim dtTRANSACTION As clsDtTRANSACTION
        Try
            ' only column names, brackets, commas and sort directions are allowed in the sort order
            Dim strSortTerm As String = "(\[?\w+\]?\.)*\[?\w+\]?(\s+(ASC|DESC))?"
            ' Anchored by ^ and $, the whole string must be one or more such terms separated by
            ' commas. For example, "[fldTransactionDateTime] desc, fldBatchID" passes (IgnoreCase
            ' accepts lower-case desc), while "fldBatchID + 1" or an empty string fails with
            ' "Invalid sort order". A Nothing argument makes IsMatch throw ArgumentNullException,
            ' which is also wrapped below.
            If Not Regex.IsMatch(strOrderBy, "^\s*" & strSortTerm & "\s*(,\s*" & strSortTerm & "\s*)*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' The pattern checks only the shape of the names, not whether they are columns of the
            ' table. An unknown name therefore passes the check and fails at the server, where it
            ' is reported as a retrieval error.
            Dim strSQL As String = "SELECT [fldTransactionID], [fldProductCode], " & _
                    "[fldGradeCode], [fldTransactionFresh], [fldPackageCode], " & _
                    "[fldTransactionDateTime], [fldTransactionExpiryOffset], " & _
                    "[fldTransactionExpiryDate], [fldTransactionPieces], " & _
                    "[fldTransactionNetWeight], [fldTransactionExport], " & _
                    "[fldOperatorCode], [fldTransactionCarton], " & _
                    "[fldProductEAN], [fldTransactionStateID], " & _
                    "[fldTransactionSold], [fldTransactionPC], " & _
                    "[fldBatchID], [fldTrasnactionMark], " & _
                    "[fldTrasnactionNote], [fldTransactionSupplier], " & _
                    "[fldTransactionTareWeight], [fldTransactionPrice], " & _
                    "[fldTransactionCustomer], [fldExternalSerial], " & _
                    "[fldTransactionLot] " & _
                    "FROM [TRANSACTION] " & _
                    "ORDER BY " & strOrderBy
            Using cnDatabase As New SqlConnection(g_strConnectionString)
                cnDatabase.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnDatabase)
                    Using adpTRANSACTIONTableAdapter As New SqlDataAdapter(cmdSelect)
                        dtTRANSACTION = New clsDtTRANSACTION
                        adpTRANSACTIONTableAdapter.Fill(dtTRANSACTION)
                    End Using
                End Using
                cnDatabase.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
        End Try

        Return dtTRANSACTION
    End Function

    ''' <summary>
    ''' Returns all rows whose columns equal every given parameter value, joined with AND as in the
    ''' filtered GetDataRow, or an empty table when none match. Unlike GetDataRowLike, string values
    ''' are compared with = here.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtTRANSACTION

        Dim dtTRANSACTION As clsDtTRANSACTION

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstrParams As New List(Of String)

            strSQL = "SELECT [fldTransactionID], " & _
                        "[fldProductCode], [fldGradeCode], " & _
                        "[fldTransactionFresh], [fldPackageCode], " & _
                        "[fldTransactionDateTime], [fldTransactionExpiryOffset], " & _
                        "[fldTransactionExpiryDate], [fldTransactionPieces], " & _
                        "[fldTransactionNetWeight], [fldTransactionExport], " & _
                        "[fldOperatorCode], [fldTransactionCarton], " & _
                        "[fldProductEAN], [fldTransactionStateID], " & _
                        "[fldTransactionSold], [fldTransactionPC], " & _
                        "[fldBatchID], [fldTrasnactionMark], " & _
                        "[fldTrasnactionNote], [fldTransactionSupplier], " & _
                        "[fldTransactionTareWeight], [fldTransactionPrice], " & _
                        "[fldTransactionCustomer], [fldExternalSerial], " & _
                        "[fldTransactionLot] " & _
                        "FROM [TRANSACTION]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, a single parameter "@fldTransactionStateID" = 3 adds WHERE
                ' [fldTransactionStateID] = @fldTransactionStateID. Passing no parameters returns
                ' the whole table, the same as the parameterless GetDataTable.
                alstrParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alstrParams.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrParams.ToArray, " AND ")
            End If

            Using cnDatabase As New SqlConnection(g_strConnectionString)
                cnDatabase.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnDatabase)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using adpTRANSACTIONTableAdapter As New SqlDataAdapter(cmdSelect)
                        dtTRANSACTION = New clsDtTRANSACTION
                        adpTRANSACTIONTableAdapter.Fill(dtTRANSACTION)
                    End Using
                End Using
                cnDatabase.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & ex.Message, ex)
        End Try

        Return dtTRANSACTION
    End Function

#End Region


End Class
