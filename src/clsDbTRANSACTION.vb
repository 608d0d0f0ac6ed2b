' Writes one row to the TRANSACTION table through three Insert overloads that share one column
' list and one way of mapping arguments to typed SQL parameters. Two overloads let SQL Server
' assign fldTransactionID and read it back with SELECT @@Identity, on the same connection,
' straight after the insert. One of these opens its own connection from g_strConnectionString, and
' the other runs on an open connection the caller supplies. The overload that takes
' lngfldTransactionID writes a caller-chosen ID with IDENTITY_INSERT switched on for that one
' batch. Each overload maps a Nothing optional argument to SQL NULL, and wraps any failure other
' than a thread abort in an ApplicationException that keeps the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSACTION

#Region " INSERT METHODS "
  ''' <summary>
  ''' Insert record to table "TRANSACTION"
  ''' </summary>
  ''' <returns>Autoincrement value from field fldTransactionID</returns>
  ''' <remarks>Can throw ApplicationException</remarks>
  Friend Shared Function Insert(ByVal strfldProductCode As String, ByVal strfldGradeCode As String, ByVal blnfldTransactionFresh As Boolean, ByVal strfldPackageCode As String, ByVal dtfldTransactionDateTime As Date, ByVal intfldTransactionExpiryOffset As Integer, ByVal dtfldTransactionExpiryDate As Date, ByVal intfldTransactionPieces As Int32?, ByVal decfldTransactionNetWeight As Decimal, ByVal blnfldTransactionExport As Boolean, ByVal shtfldOperatorCode As Int16, ByVal blnfldTransactionCarton As Boolean, ByVal lngfldProductEAN As Int64?, ByVal lngfldTransactionStateID As Int64?, ByVal blnfldTransactionSold As Boolean?, ByVal strfldTransactionPC As String, ByVal lngfldBatchID As Int64?, ByVal blnfldTrasnactionMark As Boolean?, ByVal strfldTrasnactionNote As String, ByVal strfldTransactionSupplier As String, ByVal decfldTransactionTareWeight As Decimal?, ByVal decfldTransactionPrice As Decimal?, ByVal strfldTransactionCustomer As String, ByVal strfldExternalSerial As String, ByVal strfldTransactionLot As String) As Int64
    ' Opens a private connection, so the insert runs in autocommit mode and cannot join a caller's
    ' database transaction. The returned ID is the value read from @@Identity, because an
    ' exception is rethrown before the Return is reached.
    Dim lngNewTransactionID As Int64
    ' Everything that can fail runs inside this block, from opening the connection to reading the
    ' identity, so one catch chain decides how errors reach the caller.
    Try

      ' The 25 columns and the 25 placeholders must stay in the same order and count, because SQL
      ' Server pairs them by position. fldTransactionID is left out so the identity column
      ' generates it. SqlClient binds the @ names by name, so the order of the Parameters.Add
      ' calls below does not matter. Every placeholder still needs a parameter with exactly that
      ' name, including fldTrasnactionMark and fldTrasnactionNote as spelled here.
      Dim strINSERT As String = "INSERT INTO [TRANSACTION] " & _
                                "([fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], " & _
                                "[fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], " & _
                                "[fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], " & _
                                "[fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], " & _
                                "[fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], " & _
                                "[fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], " & _
                                "[fldExternalSerial], [fldTransactionLot]) " & _
                                "VALUES (@fldProductCode, @fldGradeCode, @fldTransactionFresh, @fldPackageCode, " & _
                                "@fldTransactionDateTime, @fldTransactionExpiryOffset, @fldTransactionExpiryDate, " & _
                                "@fldTransactionPieces, @fldTransactionNetWeight, @fldTransactionExport, @fldOperatorCode, " & _
                                "@fldTransactionCarton, @fldProductEAN, @fldTransactionStateID, @fldTransactionSold, @fldTransactionPC, " & _
                                "@fldBatchID, @fldTrasnactionMark, @fldTrasnactionNote, " & _
                                "@fldTransactionSupplier, @fldTransactionTareWeight, @fldTransactionPrice, @fldTransactionCustomer, " & _
                                "@fldExternalSerial, @fldTransactionLot)"

      'Open connection
      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        ' The connection must stay open across both commands. @@Identity is scoped to the session,
        ' so reading it on another connection would not return this row's ID.
        scConnection.Open()

        'Insert master record
        Using scCommand As New SqlClient.SqlCommand(strINSERT, scConnection)

          'Add parameters
          scCommand.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
          ' VarChar parameters carry non-Unicode text, so characters outside the database code
          ' page can change on conversion. Only fldExternalSerial and fldTransactionLot, further
          ' down, use NVarChar.
          scCommand.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
          ' Boolean maps to Bit, so True is stored as 1 and False as 0.
          scCommand.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
          scCommand.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
          ' SQL datetime accepts a narrower range than .NET Date, so an unset Date (the type's
          ' default value) fails at execution and reaches the caller as ApplicationException.
          ' Fractional seconds are rounded to datetime's steps of .000, .003 or .007.
          scCommand.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
          scCommand.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
          ' The expiry date is not computed from the offset here. Both values are stored as
          ' passed, so the caller has to keep them consistent.
          scCommand.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
          ' Each nullable argument follows this pattern. Nothing becomes DBNull.Value, which
          ' writes NULL to the column; otherwise the value itself is sent. Example:
          ' intfldTransactionPieces = Nothing stores NULL, while 12 stores 12.
          If intfldTransactionPieces Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
          End If
          ' Net weight goes out as money, which keeps four decimal places. It takes a plain
          ' Decimal, so unlike tare weight and price it can never be NULL from this call.
          scCommand.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
          scCommand.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
          ' Int16 maps to SmallInt, so operator codes span -32768 to 32767 on both sides and no
          ' overflow can occur in the conversion.
          scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
          scCommand.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
          ' The EAN travels as a BigInt number, not as text, so a printed code's leading zeros are
          ' not part of the stored value.
          If lngfldProductEAN Is Nothing Then
            scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
          End If
          ' State and batch identifiers are not validated here. A value the database rejects fails
          ' at ExecuteNonQuery and is wrapped like any other error.
          If lngfldTransactionStateID Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
          End If
          ' A Boolean? gives three stored states: NULL for Nothing, 0 for False and 1 for True.
          If blnfldTransactionSold Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
          End If
          ' From here on, string arguments are checked for Nothing. An empty string is not
          ' Nothing, so it is stored as an empty value rather than NULL.
          If strfldTransactionPC Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
          End If
          If lngfldBatchID Is Nothing Then
            scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
          End If
          If blnfldTrasnactionMark Is Nothing Then
            scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
          End If
          ' No Size is set, so the parameter takes the length of the value. Text longer than the
          ' column allows is rejected by the server and surfaces as ApplicationException.
          If strfldTrasnactionNote Is Nothing Then
            scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
          End If
          If strfldTransactionSupplier Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
          End If
          ' Tare weight and price use money like net weight but accept Nothing for NULL. A value
          ' of 0 is stored as 0, not NULL, so a caller meaning "unknown" must pass Nothing.
          If decfldTransactionTareWeight Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
          End If
          If decfldTransactionPrice Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
          End If
          If strfldTransactionCustomer Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
          End If
          ' External serial and lot are sent as NVarChar, so Unicode text passes through without
          ' code-page conversion.
          If strfldExternalSerial Is Nothing Then
            scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
          End If
          ' After this branch all 25 placeholders have a value. An unbound @ name would make the
          ' server reject the whole batch.
          If strfldTransactionLot Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
          End If

          'Execute query
          scCommand.ExecuteNonQuery()

        End Using

        'Get autoincrement value
        Using scIdentity As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)

          ' @@Identity returns a SQL numeric, which reaches .NET as Decimal, and CType turns it
          ' into Int64. If the session has produced no identity value, the scalar is DBNull and
          ' the conversion throws, which ends as ApplicationException.
          lngNewTransactionID = CType(scIdentity.ExecuteScalar(), Int64)

        End Using

        ' Close releases the connection on the normal path. If an earlier step throws, the Using
        ' block still disposes it.
        scConnection.Close()

      End Using

    Catch exThread As System.Threading.ThreadAbortException
      ' A thread abort is rethrown unchanged so it does not look like a data error. This catch
      ' must stay ahead of the general Exception catch, which would otherwise take it first.
      Throw
    Catch Ex As Exception
      ' Any other failure, whether from connection, conversion or the server, is wrapped with the
      ' method and table name in the message. The original exception remains available as
      ' InnerException.
      Throw New System.ApplicationException( _
          "clsDbTRANSACTION.Insert: Error inserting record to table ""TRANSACTION"": " & Ex.Message, Ex)
    End Try

    ' Only reached when every step succeeded, so this is the identity just read for the new row.
    Return lngNewTransactionID

  End Function
  ''' <summary>
  ''' Insert record to table "TRANSACTION"
  ''' </summary>
  ''' <remarks>Can throw ApplicationException</remarks>
  Friend Shared Sub Insert(ByVal lngfldTransactionID As Int64, ByVal strfldProductCode As String, ByVal strfldGradeCode As String, ByVal blnfldTransactionFresh As Boolean, ByVal strfldPackageCode As String, ByVal dtfldTransactionDateTime As Date, ByVal intfldTransactionExpiryOffset As Integer, ByVal dtfldTransactionExpiryDate As Date, ByVal intfldTransactionPieces As Int32?, ByVal decfldTransactionNetWeight As Decimal, ByVal blnfldTransactionExport As Boolean, ByVal shtfldOperatorCode As Int16, ByVal blnfldTransactionCarton As Boolean, ByVal lngfldProductEAN As Int64?, ByVal lngfldTransactionStateID As Int64?, ByVal blnfldTransactionSold As Boolean?, ByVal strfldTransactionPC As String, ByVal lngfldBatchID As Int64?, ByVal blnfldTrasnactionMark As Boolean?, ByVal strfldTrasnactionNote As String, ByVal strfldTransactionSupplier As String, ByVal decfldTransactionTareWeight As Decimal?, ByVal decfldTransactionPrice As Decimal?, ByVal strfldTransactionCustomer As String, ByVal strfldExternalSerial As String, ByVal strfldTransactionLot As String)

    ' Inserts a row with a caller-chosen fldTransactionID and returns nothing, since the caller
    ' already knows the ID. It opens its own connection, so IDENTITY_INSERT is switched on only in
    ' that private session and leaves other connections unaffected.
    Try
      ' This is the same statement as in the other overloads with fldTransactionID added first to
      ' both lists, wrapped in IDENTITY_INSERT ON/OFF so the explicit value is accepted. Keep all
      ' three INSERT texts in step when the table changes.
      Dim strINSERT As String = "SET IDENTITY_INSERT [TRANSACTION] ON; INSERT INTO [TRANSACTION] " & _
                                "([fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], " & _
                                "[fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], " & _
                                "[fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], " & _
                                "[fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], " & _
                                "[fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], " & _
                                "[fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], " & _
                                "[fldExternalSerial], [fldTransactionLot]) " & _
                                "VALUES (@fldTransactionID, @fldProductCode, @fldGradeCode, @fldTransactionFresh, @fldPackageCode, " & _
                                "@fldTransactionDateTime, @fldTransactionExpiryOffset, @fldTransactionExpiryDate, " & _
                                "@fldTransactionPieces, @fldTransactionNetWeight, @fldTransactionExport, @fldOperatorCode, " & _
                                "@fldTransactionCarton, @fldProductEAN, @fldTransactionStateID, @fldTransactionSold, @fldTransactionPC, " & _
                                "@fldBatchID, @fldTrasnactionMark, @fldTrasnactionNote, " & _
                                "@fldTransactionSupplier, @fldTransactionTareWeight, @fldTransactionPrice, @fldTransactionCustomer, " & _
                                "@fldExternalSerial, @fldTransactionLot); SET IDENTITY_INSERT [TRANSACTION] OFF"

      'Open connection
      Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
        ' The ON, INSERT and OFF statements are sent together in one command, so all three run in
        ' this one session in that order.
        scConnection.Open()

        'Insert master record
        Using scCommand As New SqlClient.SqlCommand(strINSERT, scConnection)

          'Add parameters
          scCommand.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
          ' The parameters from here on match the first overload one for one, including their NULL
          ' handling. The extra @fldTransactionID parameter is BigInt, matching its Int64
          ' argument.
          scCommand.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
          scCommand.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
          scCommand.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
          scCommand.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
          ' The same datetime range and rounding apply here as in the first overload, for both the
          ' transaction and expiry dates.
          scCommand.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
          scCommand.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
          scCommand.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
          ' Nullable handling is identical in all three overloads, so a change to a column's type
          ' or nullability must be made in each parameter block.
          If intfldTransactionPieces Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
          End If
          scCommand.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
          scCommand.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
          scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
          scCommand.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
          If lngfldProductEAN Is Nothing Then
            scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
          End If
          If lngfldTransactionStateID Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
          End If
          If blnfldTransactionSold Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
          End If
          ' As before, only Nothing yields NULL for the optional strings, and an empty string is
          ' stored as empty text.
          If strfldTransactionPC Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
          End If
          If lngfldBatchID Is Nothing Then
            scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
          End If
          If blnfldTrasnactionMark Is Nothing Then
            scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
          End If
          If strfldTrasnactionNote Is Nothing Then
            scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
          End If
          If strfldTransactionSupplier Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
          End If
          If decfldTransactionTareWeight Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
          End If
          If decfldTransactionPrice Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
          End If
          If strfldTransactionCustomer Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
          End If
          If strfldExternalSerial Is Nothing Then
            scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
          End If
          If strfldTransactionLot Is Nothing Then
            scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
          End If

          'Execute query
          scCommand.ExecuteNonQuery()

        End Using

        ' No identity is read back, because the row's ID is the value the caller passed in.
        scConnection.Close()

      End Using

    Catch exThread As System.Threading.ThreadAbortException
      ' Same exception policy as the first overload: thread aborts pass through without being
      ' wrapped.
      Throw
    Catch Ex As Exception
      ' The message text is the same for all three overloads, so the stack trace, not the message,
      ' shows which one failed.
      Throw New System.ApplicationException( _
          "clsDbTRANSACTION.Insert: Error inserting record to table ""TRANSACTION"": " & Ex.Message, Ex)
    End Try

  End Sub
  ''' <summary>
  ''' Insert record to table "TRANSACTION"
  ''' </summary>
  ''' <returns>Autoincrement value from field fldTransactionID</returns>
  ''' <remarks>Can throw ApplicationException</remarks>
  Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal strfldProductCode As String, ByVal strfldGradeCode As String, ByVal blnfldTransactionFresh As Boolean, ByVal strfldPackageCode As String, ByVal dtfldTransactionDateTime As Date, ByVal intfldTransactionExpiryOffset As Integer, ByVal dtfldTransactionExpiryDate As Date, ByVal intfldTransactionPieces As Int32?, ByVal decfldTransactionNetWeight As Decimal, ByVal blnfldTransactionExport As Boolean, ByVal shtfldOperatorCode As Int16, ByVal blnfldTransactionCarton As Boolean, ByVal lngfldProductEAN As Int64?, ByVal lngfldTransactionStateID As Int64?, ByVal blnfldTransactionSold As Boolean?, ByVal strfldTransactionPC As String, ByVal lngfldBatchID As Int64?, ByVal blnfldTrasnactionMark As Boolean?, ByVal strfldTrasnactionNote As String, ByVal strfldTransactionSupplier As String, ByVal decfldTransactionTareWeight As Decimal?, ByVal decfldTransactionPrice As Decimal?, ByVal strfldTransactionCustomer As String, ByVal strfldExternalSerial As String, ByVal strfldTransactionLot As String) As Int64

    ' Works on the caller's SqlConnection, which must already be open; this overload never opens
    ' or closes it, so the caller owns its lifetime. The commands are created without a
    ' SqlTransaction. If the caller has a pending local transaction on that connection, SqlClient
    ' refuses to execute them, so use a connection without one.
    Dim lngNewTransactionID As Int64

    ' A closed connection, or Nothing, makes the first command fail, and that failure is wrapped
    ' like any other error.
    Try

      ' Same column and placeholder lists as the first overload, so rows written through either
      ' path have the same shape.
      Dim strINSERT As String = "INSERT INTO [TRANSACTION] " & _
                                "([fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], " & _
                                "[fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], " & _
                                "[fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], " & _
                                "[fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], " & _
                                "[fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], " & _
                                "[fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], " & _
                                "[fldExternalSerial], [fldTransactionLot]) " & _
                                "VALUES (@fldProductCode, @fldGradeCode, @fldTransactionFresh, @fldPackageCode, " & _
                                "@fldTransactionDateTime, @fldTransactionExpiryOffset, @fldTransactionExpiryDate, " & _
                                "@fldTransactionPieces, @fldTransactionNetWeight, @fldTransactionExport, @fldOperatorCode, " & _
                                "@fldTransactionCarton, @fldProductEAN, @fldTransactionStateID, @fldTransactionSold, @fldTransactionPC, " & _
                                "@fldBatchID, @fldTrasnactionMark, @fldTrasnactionNote, " & _
                                "@fldTransactionSupplier, @fldTransactionTareWeight, @fldTransactionPrice, @fldTransactionCustomer, " & _
                                "@fldExternalSerial, @fldTransactionLot)"

      'Insert master record
      Using scCommand As New SqlClient.SqlCommand(strINSERT, scConnection)

        'Add parameters
        scCommand.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
        ' Parameter setup mirrors the first overload line for line; only where the connection
        ' comes from differs.
        scCommand.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
        scCommand.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
        scCommand.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
        scCommand.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
        scCommand.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
        scCommand.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
        If intfldTransactionPieces Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
        End If
        ' Money here as well: four decimal places for net weight, with tare and price nullable
        ' below.
        scCommand.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
        scCommand.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
        scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
        scCommand.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
        If lngfldProductEAN Is Nothing Then
          scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldProductEAN", SqlDbType.BigInt).Value = lngfldProductEAN
        End If
        If lngfldTransactionStateID Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionStateID", SqlDbType.BigInt).Value = lngfldTransactionStateID
        End If
        If blnfldTransactionSold Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionSold", SqlDbType.Bit).Value = blnfldTransactionSold
        End If
        If strfldTransactionPC Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
        End If
        ' The batch ID is optional here too, and Nothing stores NULL.
        If lngfldBatchID Is Nothing Then
          scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
        End If
        If blnfldTrasnactionMark Is Nothing Then
          scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTrasnactionMark", SqlDbType.Bit).Value = blnfldTrasnactionMark
        End If
        If strfldTrasnactionNote Is Nothing Then
          scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTrasnactionNote", SqlDbType.VarChar).Value = strfldTrasnactionNote
        End If
        If strfldTransactionSupplier Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
        End If
        If decfldTransactionTareWeight Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionTareWeight", SqlDbType.Money).Value = decfldTransactionTareWeight
        End If
        If decfldTransactionPrice Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionPrice", SqlDbType.Money).Value = decfldTransactionPrice
        End If
        If strfldTransactionCustomer Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
        End If
        ' NVarChar again for external serial and lot, as in the other overloads.
        If strfldExternalSerial Is Nothing Then
          scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldExternalSerial", SqlDbType.NVarChar).Value = strfldExternalSerial
        End If
        If strfldTransactionLot Is Nothing Then
          scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
        End If

        'Execute query
        scCommand.ExecuteNonQuery()

      End Using

      'Get autoincrement value
      Using scIdentity As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)

        ' Runs straight after the insert on the caller's connection, so @@Identity refers to this
        ' session's latest insert. It is converted from Decimal to Int64 as in the first overload.
        lngNewTransactionID = CType(scIdentity.ExecuteScalar(), Int64)

      End Using

    Catch exThread As System.Threading.ThreadAbortException
      ' Errors are wrapped as in the other overloads. The caller's connection is left as it is, so
      ' the caller must still dispose it after a failure.
      Throw
    Catch Ex As Exception
      Throw New System.ApplicationException( _
          "clsDbTRANSACTION.Insert: Error inserting record to table ""TRANSACTION"": " & Ex.Message, Ex)
    End Try

    ' The identity of the inserted row, returned only when both the insert and the identity read
    ' succeeded.
    Return lngNewTransactionID

  End Function
#End Region

End Class
