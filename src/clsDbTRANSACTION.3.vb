' Writes changes to one existing row of the TRANSACTION table, chosen by fldTransactionID, through
' four Update overloads. Two overloads set all 25 data columns from typed arguments and turn each
' Nothing in a nullable argument into SQL NULL. The other two build the SET list only from the
' SqlParameter objects the caller passes, so columns not named keep their stored values. In each
' pair, one overload opens and disposes its own connection from g_strConnectionString, and the
' other runs on a connection that the caller supplies, has already opened and closes later. Every
' failure except a thread abort is rethrown as an ApplicationException whose message starts with
' "clsDbTRANSACTION.Update:" and whose inner exception is the original.
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSACTION

    '''<summary>
    '''Updates a record in the "TRANSACTION" table.
    '''</summary>
    Friend Shared Sub Update( _
            lngfldTransactionID As Long, _
            strfldProductCode As String, _
            strfldGradeCode As String, _
            blnfldTransactionFresh As Boolean, _
            strfldPackageCode As String, _
            dtfldTransactionDateTime As Date, _
            intfldTransactionExpiryOffset As Integer, _
            dtfldTransactionExpiryDate As Date, _
            intfldTransactionPieces As Integer?, _
            decfldTransactionNetWeight As Decimal, _
            blnfldTransactionExport As Boolean, _
            shtfldOperatorCode As Short, _
            blnfldTransactionCarton As Boolean, _
            lngfldProductEAN As Long?, _
            lngfldTransactionStateID As Long?, _
            blnfldTransactionSold As Boolean?, _
            strfldTransactionPC As String, _
            lngfldBatchID As Long?, _
            blnfldTrasnactionMark As Boolean?, _
            strfldTrasnactionNote As String, _
            strfldTransactionSupplier As String, _
            decfldTransactionTareWeight As Decimal?, _
            decfldTransactionPrice As Decimal?, _
            strfldTransactionCustomer As String, _
            strfldExternalSerial As String, _
            strfldTransactionLot As String _
            )

        ' Everything from building the SQL to running it sits inside this Try, so any failure
        ' reaches the wrapping Catch below, including a connection that cannot be opened.
        Try

            Dim strSQL As String
            ' The statement overwrites every data column, so a caller who wants to change one
            ' field must still pass the current values of all the others. Only the row whose
            ' fldTransactionID matches is touched. If no row matches, the statement succeeds with
            ' zero rows affected and no error is raised, because the count returned by
            ' ExecuteNonQuery is discarded.
            strSQL = _
                "UPDATE [TRANSACTION]" & _
                " SET [fldProductCode] = @fldProductCode," & _
                    " [fldGradeCode] = @fldGradeCode," & _
                    " [fldTransactionFresh] = @fldTransactionFresh," & _
                    " [fldPackageCode] = @fldPackageCode," & _
                    " [fldTransactionDateTime] = @fldTransactionDateTime," & _
                    " [fldTransactionExpiryOffset] = @fldTransactionExpiryOffset," & _
                    " [fldTransactionExpiryDate] = @fldTransactionExpiryDate," & _
                    " [fldTransactionPieces] = @fldTransactionPieces," & _
                    " [fldTransactionNetWeight] = @fldTransactionNetWeight," & _
                    " [fldTransactionExport] = @fldTransactionExport," & _
                    " [fldOperatorCode] = @fldOperatorCode," & _
                    " [fldTransactionCarton] = @fldTransactionCarton," & _
                    " [fldProductEAN] = @fldProductEAN," & _
                    " [fldTransactionStateID] = @fldTransactionStateID," & _
                    " [fldTransactionSold] = @fldTransactionSold," & _
                    " [fldTransactionPC] = @fldTransactionPC," & _
                    " [fldBatchID] = @fldBatchID," & _
                    " [fldTrasnactionMark] = @fldTrasnactionMark," & _
                    " [fldTrasnactionNote] = @fldTrasnactionNote," & _
                    " [fldTransactionSupplier] = @fldTransactionSupplier," & _
                    " [fldTransactionTareWeight] = @fldTransactionTareWeight," & _
                    " [fldTransactionPrice] = @fldTransactionPrice," & _
                    " [fldTransactionCustomer] = @fldTransactionCustomer," & _
                    " [fldExternalSerial] = @fldExternalSerial," & _
                    " [fldTransactionLot] = @fldTransactionLot" & _
                " WHERE [fldTransactionID] = @fldTransactionID"

            ' A new connection is created from the global connection string on every call. The
            ' Using block disposes it, which also closes it when Open or the query throws.
            Using cnConnection As New SqlConnection(g_strConnectionString)

                ' The connection is opened before the command is built. A failure here, such as a
                ' server that cannot be reached, is wrapped the same way as a query error.
                cnConnection.Open()

                ' Each parameter name added below must match a placeholder in strSQL exactly.
                ' SqlClient binds parameters by name, so the order of the Add calls does not
                ' matter.
                Using scCommand As New SqlCommand(strSQL, cnConnection)
                    ' Load parameter values.
                    scCommand.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                    ' The product, grade and package codes are assigned with no Nothing check.
                    ' SqlClient treats a parameter whose Value is Nothing as not supplied, so the
                    ' server rejects the statement and the caller receives the wrapped
                    ' ApplicationException. These three arguments therefore need a non-Nothing
                    ' string.
                    scCommand.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                    scCommand.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
                    scCommand.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
                    scCommand.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
                    ' Both Date arguments are sent as SQL datetime. A default, uninitialised Date
                    ' lies outside that type's range, so the call fails instead of storing that
                    ' value.
                    scCommand.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
                    scCommand.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
                    scCommand.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
                    ' Every nullable argument follows one pattern: Nothing becomes DBNull.Value,
                    ' which the server stores as NULL, and a present value is boxed as its
                    ' underlying type. For example, intfldTransactionPieces = Nothing clears the
                    ' column, and intfldTransactionPieces = 12 stores 12.
                    If intfldTransactionPieces Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
                    End If
                    ' The net weight, tare weight and price are sent as SQL money, a fixed-point
                    ' type with four decimal places, not as decimal.
                    scCommand.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
                    scCommand.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
                    scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                    scCommand.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
                    If lngfldProductEAN Is Nothing Then
                        scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
                    End If
                    If lngfldTransactionStateID Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
                    End If
                    If blnfldTransactionSold Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
                    End If
                    ' For strings, the Is Nothing test catches only Nothing. An empty string is
                    ' written as an empty value, not as NULL.
                    If strfldTransactionPC Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
                    End If
                    If lngfldBatchID Is Nothing Then
                        scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
                    End If
                    If blnfldTrasnactionMark Is Nothing Then
                        scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
                    End If
                    If strfldTrasnactionNote Is Nothing Then
                        scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
                    End If
                    If strfldTransactionSupplier Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
                    End If
                    If decfldTransactionTareWeight Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
                    End If
                    If decfldTransactionPrice Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
                    End If
                    If strfldTransactionCustomer Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
                    End If
                    ' The serial and lot values are sent as NVarChar and keep Unicode text. The
                    ' other string columns are sent as VarChar, which is non-Unicode.
                    If strfldExternalSerial Is Nothing Then
                        scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
                    End If
                    If strfldTransactionLot Is Nothing Then
                        scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
                    End If

                    ' Run query.
                    scCommand.ExecuteNonQuery()

                End Using

                ' The connection is closed explicitly when the update succeeds. The enclosing
                ' Using still disposes it afterwards, and that disposal covers the paths that
                ' throw.
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is caught first and rethrown unchanged, so the general handler
            ' below does not wrap it. The order of the two Catch clauses matters, because the
            ' later clause would also match this exception.
            Throw
        Catch ex As System.Exception
            ' Every other error is wrapped with a fixed prefix followed by the original message,
            ' and the original exception is kept as InnerException. For example, a failed Open
            ' yields "clsDbTRANSACTION.Update: Error updating record in table "TRANSACTION": "
            ' followed by the SqlClient message.
            Throw New System.ApplicationException("clsDbTRANSACTION.Update: " & _
                "Error updating record in table ""TRANSACTION""" & _
                ": " & _
                ex.Message, _
                ex)
        End Try

    End Sub

    '''<summary>
    '''Updates a record in the "TRANSACTION" table.
    '''</summary>
    Friend Shared Sub Update( _
            lngfldTransactionID As Long, _
            ParamArray aspParams() As SqlParameter _
        )

        ' The statement text is assembled only after the loop below has collected one SET clause
        ' for each supplied parameter.
        Dim strSQL As String
        Dim mstrColumns As New Generic.List(Of String)

        ' With no parameters passed, the SET list is empty and the text reads "SET  WHERE". The
        ' server rejects that statement and the error arrives wrapped, so at least one parameter
        ' is required.
        Try

            ' Build column list.
            For Each argParam As System.Data.SqlClient.SqlParameter In aspParams
                ' Each parameter name serves both as the placeholder and, once the prefix is
                ' stripped, as the column name, so it must start with "@". A name without it
                ' throws here, and the Catch below rewraps that exception. For a parameter named
                ' x, the caller sees "clsDbTRANSACTION.Update: Error updating record in table
                ' "TRANSACTION": Parameter name missing leading '@'. Parameter: x".
                If Not argParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        argParam.ParameterName)
                End If
                ' The column name is the parameter name with its leading @ characters removed, and
                ' TrimStart strips all of them. With @fldTransactionSold and @fldBatchID, the
                ' finished statement is UPDATE [TRANSACTION] SET [fldTransactionSold] =
                ' @fldTransactionSold, [fldBatchID] = @fldBatchID WHERE [fldTransactionID] =
                ' @fldTransactionID, and no other column changes.
                mstrColumns.Add( _
                    "[" & argParam.ParameterName.TrimStart("@"c) & "] = " & _
                    argParam.ParameterName)
            Next argParam

            ' Build SQL statement.
            strSQL = _
                "UPDATE [TRANSACTION] SET " & _
                    String.Join(", ", mstrColumns.ToArray()) & _
                " WHERE [fldTransactionID] = @fldTransactionID"

            ' The connection is opened only after the statement text is built, so a bad parameter
            ' name fails without any connection being made.
            Using cnConnection As New SqlConnection(g_strConnectionString)

                cnConnection.Open()

                Using scCommand As New SqlCommand(strSQL, cnConnection)

                    ' Load parameter values.
                    scCommand.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                    ' The caller's SqlParameter objects are added as they are and keep their own
                    ' types, sizes and values. A Value of Nothing counts as not supplied, so a
                    ' caller who wants NULL must set DBNull.Value. The ID parameter is always
                    ' added by this method itself.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Run query.
                    scCommand.ExecuteNonQuery()

                End Using

                ' The connection is closed explicitly on success. The Using block closes it on the
                ' paths that throw.
                cnConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' As in the typed overload, a thread abort passes through unwrapped.
            Throw
        Catch ex As System.Exception
            ' The message is the same as in the other overloads, so the text alone does not show
            ' which overload failed. The inner exception carries the detail.
            Throw New System.ApplicationException("clsDbTRANSACTION.Update: " & _
                "Error updating record in table ""TRANSACTION""" & _
                ": " & _
                ex.Message, _
                ex)
        End Try

    End Sub

    '''<summary>
    '''Updates a record in the "TRANSACTION" table.
    '''</summary>
    Friend Shared Sub Update( _
            scConnection As SqlConnection, _
            lngfldTransactionID As Long, _
            strfldProductCode As String, _
            strfldGradeCode As String, _
            blnfldTransactionFresh As Boolean, _
            strfldPackageCode As String, _
            dtfldTransactionDateTime As Date, _
            intfldTransactionExpiryOffset As Integer, _
            dtfldTransactionExpiryDate As Date, _
            intfldTransactionPieces As Integer?, _
            decfldTransactionNetWeight As Decimal, _
            blnfldTransactionExport As Boolean, _
            shtfldOperatorCode As Short, _
            blnfldTransactionCarton As Boolean, _
            lngfldProductEAN As Long?, _
            lngfldTransactionStateID As Long?, _
            blnfldTransactionSold As Boolean?, _
            strfldTransactionPC As String, _
            lngfldBatchID As Long?, _
            blnfldTrasnactionMark As Boolean?, _
            strfldTrasnactionNote As String, _
            strfldTransactionSupplier As String, _
            decfldTransactionTareWeight As Decimal?, _
            decfldTransactionPrice As Decimal?, _
            strfldTransactionCustomer As String, _
            strfldExternalSerial As String, _
            strfldTransactionLot As String _
        )

        ' This overload matches the first one column for column, but it uses the caller's
        ' connection instead of opening its own.
        Try

            Dim strSQL As String
            strSQL = _
                "UPDATE [TRANSACTION]" & _
                " SET [fldProductCode] = @fldProductCode," & _
                    " [fldGradeCode] = @fldGradeCode," & _
                    " [fldTransactionFresh] = @fldTransactionFresh," & _
                    " [fldPackageCode] = @fldPackageCode," & _
                    " [fldTransactionDateTime] = @fldTransactionDateTime," & _
                    " [fldTransactionExpiryOffset] = @fldTransactionExpiryOffset," & _
                    " [fldTransactionExpiryDate] = @fldTransactionExpiryDate," & _
                    " [fldTransactionPieces] = @fldTransactionPieces," & _
                    " [fldTransactionNetWeight] = @fldTransactionNetWeight," & _
                    " [fldTransactionExport] = @fldTransactionExport," & _
                    " [fldOperatorCode] = @fldOperatorCode," & _
                    " [fldTransactionCarton] = @fldTransactionCarton," & _
                    " [fldProductEAN] = @fldProductEAN," & _
                    " [fldTransactionStateID] = @fldTransactionStateID," & _
                    " [fldTransactionSold] = @fldTransactionSold," & _
                    " [fldTransactionPC] = @fldTransactionPC," & _
                    " [fldBatchID] = @fldBatchID," & _
                    " [fldTrasnactionMark] = @fldTrasnactionMark," & _
                    " [fldTrasnactionNote] = @fldTrasnactionNote," & _
                    " [fldTransactionSupplier] = @fldTransactionSupplier," & _
                    " [fldTransactionTareWeight] = @fldTransactionTareWeight," & _
                    " [fldTransactionPrice] = @fldTransactionPrice," & _
                    " [fldTransactionCustomer] = @fldTransactionCustomer," & _
                    " [fldExternalSerial] = @fldExternalSerial," & _
                    " [fldTransactionLot] = @fldTransactionLot" & _
                " WHERE [fldTransactionID] = @fldTransactionID"

            ' The command runs on scConnection, which must already be open. This method neither
            ' opens nor closes it, so the caller controls its lifetime and can run several updates
            ' on one connection.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' Load parameter values.
                scCommand.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                ' As in the first overload, these three code strings have no Nothing check and
                ' need a real value.
                scCommand.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                scCommand.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
                scCommand.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
                scCommand.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
                scCommand.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
                scCommand.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
                scCommand.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
                ' Nothing maps to DBNull.Value here exactly as in the first overload. Any change
                ' to the column list or to a parameter type must be made in both overloads to keep
                ' them in step.
                If intfldTransactionPieces Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
                End If
                scCommand.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
                scCommand.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
                scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scCommand.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
                If lngfldProductEAN Is Nothing Then
                    scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
                End If
                If lngfldTransactionStateID Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
                End If
                If blnfldTransactionSold Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
                End If
                If strfldTransactionPC Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
                End If
                If lngfldBatchID Is Nothing Then
                    scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
                End If
                If blnfldTrasnactionMark Is Nothing Then
                    scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
                End If
                If strfldTrasnactionNote Is Nothing Then
                    scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
                End If
                If strfldTransactionSupplier Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
                End If
                If decfldTransactionTareWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
                End If
                If decfldTransactionPrice Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
                End If
                If strfldTransactionCustomer Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
                End If
                ' These two strings stay NVarChar, matching the first overload.
                If strfldExternalSerial Is Nothing Then
                    scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
                End If
                If strfldTransactionLot Is Nothing Then
                    scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
                End If

                ' Run query.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown without wrapping.
            Throw
        Catch ex As System.Exception
            ' Errors from a closed or broken caller connection are wrapped here as well. The
            ' connection itself is left for the caller to handle.
            Throw New System.ApplicationException("clsDbTRANSACTION.Update: " & _
                "Error updating record in table ""TRANSACTION""" & _
                ": " & _
                ex.Message, _
                ex)
        End Try

    End Sub

    '''<summary>
    '''Updates a record in the "TRANSACTION" table.
    '''</summary>
    Friend Shared Sub Update( _
            scConnection As SqlConnection, _
            lngfldTransactionID As Long, _
            ParamArray aspParams() As SqlParameter _
        )

        ' The SET list is built dynamically, the same way as in the second overload.
        Dim strSQL As String
        Dim mstrColumns As New Generic.List(Of String)

        Try

            ' Build column list.
            For Each argParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A missing "@" is rejected before any command exists, so nothing is sent over the
                ' caller's connection.
                If Not argParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        argParam.ParameterName)
                End If
                ' Column names come straight from the parameter names, so each name must be "@"
                ' followed by a real column of TRANSACTION. Any other name makes the server report
                ' an invalid column, and that error is wrapped.
                mstrColumns.Add( _
                    "[" & argParam.ParameterName.TrimStart("@"c) & "] = " & _
                    argParam.ParameterName)
            Next argParam

            ' Build SQL statement.
            strSQL = _
                "UPDATE [TRANSACTION] SET " & _
                    String.Join(", ", mstrColumns.ToArray()) & _
                " WHERE [fldTransactionID] = @fldTransactionID"

            ' The command runs on the caller's connection, which must be open and stays open after
            ' the call.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' Load parameter values.
                scCommand.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                ' The caller's parameters are attached after the ID parameter. strSQL was built
                ' from these same name strings, so every placeholder lines up with a parameter.
                scCommand.Parameters.AddRange(aspParams)

                ' Run query.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Every other failure, including the missing-"@" check above, arrives here and is
            ' wrapped with the shared prefix, with the original exception kept as InnerException.
            Throw New System.ApplicationException("clsDbTRANSACTION.Update: " & _
                "Error updating record in table ""TRANSACTION""" & _
                ": " & _
                ex.Message, _
                ex)
        End Try

    End Sub
End Class
