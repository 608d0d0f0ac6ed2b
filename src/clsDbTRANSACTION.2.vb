' Writes one row into the TRANSACTION table with a parameterized INSERT, through three Insert
' overloads that build their parameters in the same way. The first overload takes an explicit
' fldTransactionID and runs on the connection alone. The third takes the same explicit ID but
' enlists the command in a caller-supplied SqlTransaction. The second leaves fldTransactionID out
' so the database assigns it, then returns that value by reading @@Identity on the same connection
' and transaction. Each overload expects an already open connection that the caller owns, and none
' of them opens, closes, commits or rolls back anything. Every failure except a thread abort is
' rethrown as an ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSACTION
#Region "ADO SQL Functions"

    ''' <summary>
    ''' Inserts a row with a caller-chosen fldTransactionID on scConnection with no explicit
    ''' transaction, so the statement commits as soon as it runs. The command has no Transaction
    ''' set, so if the connection has a pending local transaction, SqlClient refuses to execute it.
    ''' Use the overload that takes stTransaction in that case.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal lngfldTransactionID As Long, ByVal strfldProductCode As String, ByVal strfldGradeCode As String, ByVal blnfldTransactionFresh As Boolean, ByVal strfldPackageCode As String, ByVal dtfldTransactionDateTime As Date, ByVal intfldTransactionExpiryOffset As Integer, ByVal dtfldTransactionExpiryDate As Date, ByVal intfldTransactionPieces As Integer?, ByVal decfldTransactionNetWeight As Decimal, ByVal blnfldTransactionExport As Boolean, ByVal shtfldOperatorCode As Short, ByVal blnfldTransactionCarton As Boolean, ByVal lngfldProductEAN As Long?, ByVal lngfldTransactionStateID As Long?, ByVal blnfldTransactionSold As Boolean?, ByVal strfldTransactionPC As String, ByVal lngfldBatchID As Long?, ByVal blnfldTrasnactionMark As Boolean?, ByVal strfldTrasnactionNote As String, ByVal strfldTransactionSupplier As String, ByVal decfldTransactionTareWeight As Decimal?, ByVal decfldTransactionPrice As Decimal?, ByVal strfldTransactionCustomer As String, ByVal strfldExternalSerial As String, ByVal strfldTransactionLot As String)

        ' The Try covers both building and running the command, so bad parameter values and
        ' server-side errors come out through the same wrapped exception below.
        Try

            Dim strSQL As String
            ' The column list and the VALUES list pair up by position, and each placeholder needs
            ' a matching Parameters entry. SqlClient binds parameters by name, so the order of the
            ' Add calls does not matter. Adding or removing a column needs edits in the column
            ' list, the VALUES list and the Add calls, in all three overloads.
            strSQL = "INSERT INTO [TRANSACTION] ([fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot]) VALUES (@fldTransactionID, @fldProductCode, @fldGradeCode, @fldTransactionFresh, @fldPackageCode, @fldTransactionDateTime, @fldTransactionExpiryOffset, @fldTransactionExpiryDate, @fldTransactionPieces, @fldTransactionNetWeight, @fldTransactionExport, @fldOperatorCode, @fldTransactionCarton, @fldProductEAN, @fldTransactionStateID, @fldTransactionSold, @fldTransactionPC, @fldBatchID, @fldTrasnactionMark, @fldTrasnactionNote, @fldTransactionSupplier, @fldTransactionTareWeight, @fldTransactionPrice, @fldTransactionCustomer, @fldExternalSerial, @fldTransactionLot)"
            ' Using disposes only the command; the connection stays open and remains the caller's
            ' to close. The connection must already be open, or ExecuteNonQuery throws
            ' InvalidOperationException.
            Using scInsert As New SqlClient.SqlCommand(strSQL, scConnection)

                ' BigInt has the same 64-bit width as Long, so any ID the parameter can hold is
                ' sent without loss.
                scInsert.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                ' strfldProductCode, strfldGradeCode and strfldPackageCode are not mapped to
                ' DBNull, so they must not be Nothing. SqlClient treats a parameter whose Value is
                ' Nothing as not supplied, and the server then rejects the statement. No Size is
                ' given, so SqlClient infers it from the string length. Because the type is
                ' VarChar, characters outside the server code page may be stored as question
                ' marks.
                scInsert.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                scInsert.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
                scInsert.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
                scInsert.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
                ' SQL datetime has a limited lowest year and a resolution of about 1/300 of a
                ' second. An uninitialised Date is therefore rejected, and a time ending in .001
                ' seconds is stored as .000. The same applies to the expiry date two lines below.
                scInsert.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
                ' The offset and the expiry date are stored exactly as given. Nothing here checks
                ' that dtfldTransactionExpiryDate agrees with dtfldTransactionDateTime plus
                ' intfldTransactionExpiryOffset, so keeping them consistent is up to the caller.
                scInsert.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
                scInsert.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
                ' Each nullable argument maps Nothing to DBNull.Value, which the server stores as
                ' NULL. For example, intfldTransactionPieces = Nothing writes NULL, while
                ' intfldTransactionPieces = 5 boxes the Integer and writes 5. Assigning Nothing
                ' directly would leave the parameter unsupplied rather than NULL.
                If intfldTransactionPieces Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
                End If
                ' Money keeps four decimal places, so a net weight of 12.34567 is stored as
                ' 12.3457. Values outside the money range, roughly plus or minus 922 trillion,
                ' fail when the statement runs. Net weight is not nullable, so a value is always
                ' sent.
                scInsert.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
                scInsert.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
                ' SmallInt has the same 16-bit width as Short, so every operator code the
                ' parameter can hold fits the column type.
                scInsert.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scInsert.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
                ' The EAN, state ID and batch ID are optional BigInt values and follow the same
                ' Nothing-to-NULL rule as the piece count.
                If lngfldProductEAN Is Nothing Then
                    scInsert.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
                End If
                If lngfldTransactionStateID Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
                End If
                If blnfldTransactionSold Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
                End If
                ' Unlike the three code strings above, the PC name is optional. Only Nothing
                ' becomes NULL; any other string is stored as given.
                If strfldTransactionPC Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
                End If
                If lngfldBatchID Is Nothing Then
                    scInsert.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
                End If
                If blnfldTrasnactionMark Is Nothing Then
                    scInsert.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
                End If
                If strfldTrasnactionNote Is Nothing Then
                    scInsert.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
                End If
                If strfldTransactionSupplier Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
                End If
                ' Tare weight and price use Money like net weight, with the same four-place
                ' rounding, but unlike net weight they may be NULL.
                If decfldTransactionTareWeight Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
                End If
                If decfldTransactionPrice Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
                End If
                If strfldTransactionCustomer Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
                End If
                ' External serial and lot are sent as NVarChar, so they keep Unicode characters
                ' that the VarChar fields above would pass through the server code page.
                If strfldExternalSerial Is Nothing Then
                    scInsert.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
                End If
                If strfldTransactionLot Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
                End If
                ' ExecuteNonQuery runs the single INSERT. Its affected-row count is not checked,
                ' so success here means only that the server raised no error.
                scInsert.ExecuteNonQuery()

            End Using

        Catch Exp As Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged rather than wrapped in the ApplicationException
            ' below, so code that watches for ThreadAbortException still sees it.
            Throw

        Catch Exp As Exception

            ' Every other failure is wrapped, including a SqlException from a constraint or an
            ' InvalidOperationException from a closed connection. The method and table name are
            ' put in front of the message, and the original is kept as InnerException. Callers
            ' that catch SqlException directly will therefore not see it at the top level.
            Throw New Global.System.ApplicationException("clsDbTRANSACTION.Insert: Error inserting record to table ""TRANSACTION"": " & Exp.Message, Exp)

        End Try

    End Sub
    ''' <summary>
    ''' Inserts a row without fldTransactionID so the database generates it, then returns the
    ''' generated value. Both commands run on scConnection within stTransaction, which must belong
    ''' to that connection, or SqlClient throws before anything runs. The row is not committed here:
    ''' other sessions see it only after the caller commits, and a rollback by the caller removes
    ''' it.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal strfldProductCode As String, ByVal strfldGradeCode As String, ByVal blnfldTransactionFresh As Boolean, ByVal strfldPackageCode As String, ByVal dtfldTransactionDateTime As Date, ByVal intfldTransactionExpiryOffset As Integer, ByVal dtfldTransactionExpiryDate As Date, ByVal intfldTransactionPieces As Integer?, ByVal decfldTransactionNetWeight As Decimal, ByVal blnfldTransactionExport As Boolean, ByVal shtfldOperatorCode As Short, ByVal blnfldTransactionCarton As Boolean, ByVal lngfldProductEAN As Long?, ByVal lngfldTransactionStateID As Long?, ByVal blnfldTransactionSold As Boolean?, ByVal strfldTransactionPC As String, ByVal lngfldBatchID As Long?, ByVal blnfldTrasnactionMark As Boolean?, ByVal strfldTrasnactionNote As String, ByVal strfldTransactionSupplier As String, ByVal decfldTransactionTareWeight As Decimal?, ByVal decfldTransactionPrice As Decimal?, ByVal strfldTransactionCustomer As String, ByVal strfldExternalSerial As String, ByVal strfldTransactionLot As String) As Long

        Try

            Dim strSQL As String
            ' Same columns as the first overload except fldTransactionID, which is left for the
            ' server to supply.
            strSQL = "INSERT INTO [TRANSACTION] ([fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot]) VALUES (@fldProductCode, @fldGradeCode, @fldTransactionFresh, @fldPackageCode, @fldTransactionDateTime, @fldTransactionExpiryOffset, @fldTransactionExpiryDate, @fldTransactionPieces, @fldTransactionNetWeight, @fldTransactionExport, @fldOperatorCode, @fldTransactionCarton, @fldProductEAN, @fldTransactionStateID, @fldTransactionSold, @fldTransactionPC, @fldBatchID, @fldTrasnactionMark, @fldTrasnactionNote, @fldTransactionSupplier, @fldTransactionTareWeight, @fldTransactionPrice, @fldTransactionCustomer, @fldExternalSerial, @fldTransactionLot)"
            ' The third constructor argument enlists the command in stTransaction, which SqlClient
            ' requires when the connection has a pending local transaction.
            Using scInsert As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Parameter building from here to ExecuteNonQuery matches the first overload
                ' without the ID, with the same NULL mapping and type rules.
                scInsert.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                scInsert.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
                scInsert.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
                scInsert.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
                scInsert.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
                scInsert.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
                scInsert.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
                ' Piece count follows the same Nothing-to-NULL rule as in the first overload.
                If intfldTransactionPieces Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
                End If
                scInsert.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
                scInsert.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
                scInsert.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scInsert.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
                If lngfldProductEAN Is Nothing Then
                    scInsert.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
                End If
                If lngfldTransactionStateID Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
                End If
                If blnfldTransactionSold Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
                End If
                If strfldTransactionPC Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
                End If
                If lngfldBatchID Is Nothing Then
                    scInsert.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
                End If
                If blnfldTrasnactionMark Is Nothing Then
                    scInsert.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
                End If
                If strfldTrasnactionNote Is Nothing Then
                    scInsert.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
                End If
                If strfldTransactionSupplier Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
                End If
                ' As in the other overloads, only tare weight and price may be NULL among the
                ' Money values; net weight above is always sent.
                If decfldTransactionTareWeight Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
                End If
                If decfldTransactionPrice Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
                End If
                If strfldTransactionCustomer Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
                End If
                If strfldExternalSerial Is Nothing Then
                    scInsert.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
                End If
                If strfldTransactionLot Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
                End If
                ' The insert must finish before the identity query runs. Another insert on this
                ' connection between the two would change what @@Identity returns.
                scInsert.ExecuteNonQuery()

            End Using
            ' @@Identity returns the last identity value generated in the current session. This
            ' query therefore shares scConnection and stTransaction with the insert; a different
            ' connection is a different session and would give a different answer.
            Using scIdentity As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' ExecuteScalar returns @@Identity as a numeric value, and CLng converts it to
                ' Long; for example, a scalar of 1042 becomes 1042L. If no identity was generated,
                ' the scalar is DBNull, so CLng throws InvalidCastException, which the catch below
                ' wraps. Assigning to the function name sets the return value.
                Insert = CLng(scIdentity.ExecuteScalar)
            End Using

        Catch Exp As Threading.ThreadAbortException

            ' As in the first overload, thread aborts pass through without wrapping.
            Throw

        Catch Exp As Exception

            ' On any other error no ID is returned. The message prefix matches the other
            ' overloads, so the text alone does not show which overload failed.
            Throw New Global.System.ApplicationException("clsDbTRANSACTION.Insert: Error inserting record to table ""TRANSACTION"": " & Exp.Message, Exp)

        End Try

    End Function

    ''' <summary>
    ''' Inserts a row with a caller-chosen fldTransactionID inside stTransaction, pairing the
    ''' explicit ID of the first overload with the transaction handling of the second. Nothing is
    ''' returned because the caller already holds the key. This method never commits or rolls back,
    ''' so the caller decides what happens to stTransaction after a failure.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngfldTransactionID As Long, ByVal strfldProductCode As String, ByVal strfldGradeCode As String, ByVal blnfldTransactionFresh As Boolean, ByVal strfldPackageCode As String, ByVal dtfldTransactionDateTime As Date, ByVal intfldTransactionExpiryOffset As Integer, ByVal dtfldTransactionExpiryDate As Date, ByVal intfldTransactionPieces As Integer?, ByVal decfldTransactionNetWeight As Decimal, ByVal blnfldTransactionExport As Boolean, ByVal shtfldOperatorCode As Short, ByVal blnfldTransactionCarton As Boolean, ByVal lngfldProductEAN As Long?, ByVal lngfldTransactionStateID As Long?, ByVal blnfldTransactionSold As Boolean?, ByVal strfldTransactionPC As String, ByVal lngfldBatchID As Long?, ByVal blnfldTrasnactionMark As Boolean?, ByVal strfldTrasnactionNote As String, ByVal strfldTransactionSupplier As String, ByVal decfldTransactionTareWeight As Decimal?, ByVal decfldTransactionPrice As Decimal?, ByVal strfldTransactionCustomer As String, ByVal strfldExternalSerial As String, ByVal strfldTransactionLot As String)

        Try

            Dim strSQL As String
            ' Same statement text as the first overload; only the transaction enlistment below
            ' differs.
            strSQL = "INSERT INTO [TRANSACTION] ([fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot]) VALUES (@fldTransactionID, @fldProductCode, @fldGradeCode, @fldTransactionFresh, @fldPackageCode, @fldTransactionDateTime, @fldTransactionExpiryOffset, @fldTransactionExpiryDate, @fldTransactionPieces, @fldTransactionNetWeight, @fldTransactionExport, @fldOperatorCode, @fldTransactionCarton, @fldProductEAN, @fldTransactionStateID, @fldTransactionSold, @fldTransactionPC, @fldBatchID, @fldTrasnactionMark, @fldTrasnactionNote, @fldTransactionSupplier, @fldTransactionTareWeight, @fldTransactionPrice, @fldTransactionCustomer, @fldExternalSerial, @fldTransactionLot)"
            ' Enlisting in stTransaction makes this row part of the caller's unit of work, so a
            ' later rollback by the caller removes it too.
            Using scInsert As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' The ID comes from the caller. The server checks any constraint the table places
                ' on fldTransactionID, and a violation arrives wrapped in the ApplicationException
                ' below.
                scInsert.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                scInsert.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                scInsert.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
                scInsert.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
                scInsert.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
                scInsert.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
                scInsert.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
                scInsert.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
                ' Piece count and the nullable values after it use the same Nothing-to-NULL
                ' mapping as the other two overloads.
                If intfldTransactionPieces Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
                End If
                ' Money rounding to four places applies here too, for example 12.34567 becomes
                ' 12.3457.
                scInsert.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
                scInsert.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
                scInsert.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scInsert.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
                If lngfldProductEAN Is Nothing Then
                    scInsert.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
                End If
                If lngfldTransactionStateID Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
                End If
                If blnfldTransactionSold Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
                End If
                If strfldTransactionPC Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
                End If
                If lngfldBatchID Is Nothing Then
                    scInsert.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
                End If
                If blnfldTrasnactionMark Is Nothing Then
                    scInsert.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
                End If
                If strfldTrasnactionNote Is Nothing Then
                    scInsert.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
                End If
                If strfldTransactionSupplier Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
                End If
                If decfldTransactionTareWeight Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
                End If
                If decfldTransactionPrice Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
                End If
                If strfldTransactionCustomer Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
                End If
                ' NVarChar keeps Unicode characters in the serial and lot, as in the other
                ' overloads.
                If strfldExternalSerial Is Nothing Then
                    scInsert.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
                End If
                If strfldTransactionLot Is Nothing Then
                    scInsert.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scInsert.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
                End If
                ' As in the first overload, the affected-row count is ignored.
                scInsert.ExecuteNonQuery()

            End Using

        Catch Exp As Threading.ThreadAbortException

            ' Thread aborts are rethrown unchanged, matching the other overloads.
            Throw

        Catch Exp As Exception

            ' Other failures are wrapped with the same prefix, with the original kept as
            ' InnerException for diagnosis.
            Throw New Global.System.ApplicationException("clsDbTRANSACTION.Insert: Error inserting record to table ""TRANSACTION"": " & Exp.Message, Exp)

        End Try

    End Sub

#End Region

End Class
