' Writes rows to the xGraderPrinters table through six Insert overloads that differ in two ways:
' whether the database generates GraderPrinterID or the caller supplies it, and whether the method
' opens its own connection, uses a caller's open connection, or uses a caller's connection plus
' transaction. Each overload binds the same seventeen data columns as typed parameters, and only
' the two lot numbers turn Nothing into database NULL. The generated-key overloads run a second
' command, SELECT @@Identity, on the same connection right after the insert and return its value
' as an Integer. Every overload rethrows a thread abort untouched and wraps any other failure in
' an ApplicationException that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbxGraderPrinters

    '/ <summary>
    '/ Insert a record into table "xGraderPrinters". Returns new record's primary key value.
    '/ </summary>
    Friend Overloads Shared Function Insert(ByVal strGraderPrinterNo As String, ByVal strGraderPrinterIPAddress As String, ByVal intLeftBayNo As Integer, ByVal strLeftBayProductCode As String, ByVal strLeftBayFieldID As String, ByVal strLeftBayGrowerID As String, ByVal strLeftBayVendorID As String, ByVal strLeftBayLotNo As String, ByVal strLeftBayLabelName As String, ByVal intRightBayNo As Integer, ByVal strRightBayProductCode As String, ByVal strRightBayFieldID As String, ByVal strRightBayGrowerID As String, ByVal strRightBayVendorID As String, ByVal strRightBayLotNo As String, ByVal strRightBayLabelName As String, ByVal blnIsActive As Boolean) As Integer

        ' Holds the key read back from SELECT @@Identity. Every failure path below throws, so this
        ' value is returned only after the identity query has set it.
        Dim intRecordID As Integer

        ' The column list leaves out GraderPrinterID so the database assigns it. Columns and
        ' VALUES placeholders must stay in the same order, and each placeholder needs a matching
        ' Parameters.Add below, or SQL Server rejects the statement.
        Const _strStatement As String = "INSERT INTO [xGraderPrinters] ([GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive]) " & _
                                         "VALUES (@GraderPrinterNo, @GraderPrinterIPAddress, @LeftBayNo, @LeftBayProductCode, @LeftBayFieldID, @LeftBayGrowerID, @LeftBayVendorID, @LeftBayLotNo, @LeftBayLabelName, @RightBayNo, @RightBayProductCode, @RightBayFieldID, @RightBayGrowerID, @RightBayVendorID, @RightBayLotNo, @RightBayLabelName, @IsActive)"

        Try
            ' This overload owns its connection. The Using block opens it from
            ' g_strConnectionString and disposes it even when a command throws, so callers need no
            ' connection of their own.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                ' The insert command is disposed before the identity query is built, but both run
                ' on this one open connection, which is what lets @@Identity see the new row's
                ' key.
                Using scCommand As New SqlClient.SqlCommand(_strStatement, scConnection)
                    '>> Add parameters.
                    scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                    ' Only the lot numbers are checked for Nothing. A Nothing in any other string
                    ' argument leaves its parameter without a value, so SqlClient reports the
                    ' parameter as not supplied, and the catch below wraps that error.
                    scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                    ' LeftBayNo and RightBayNo come in as Integer, so a number is always sent.
                    ' This method cannot store NULL in those columns.
                    scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                    scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                    scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                    scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                    scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
                    ' A Nothing lot number is sent as DBNull.Value, so the column is stored as
                    ' NULL. Any other string, including an empty one, takes the Else branch and is
                    ' stored as given.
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
                    ' The right bay follows the same rule: Nothing becomes NULL, and any other
                    ' string is sent as it is.
                    If strRightBayLotNo Is Nothing Then
                        scCommand.Parameters.Add("@RightBayLotNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@RightBayLotNo", SqlDbType.NVarChar).Value = strRightBayLotNo
                    End If
                    scCommand.Parameters.Add("@RightBayLabelName", SqlDbType.NVarChar).Value = strRightBayLabelName
                    ' The Boolean maps to SQL bit, so True is stored as 1 and False as 0.
                    scCommand.Parameters.Add("@IsActive", SqlDbType.Bit).Value = blnIsActive

                    ' The affected-row count from ExecuteNonQuery is not checked. Success is shown
                    ' only by the absence of an exception.
                    scCommand.ExecuteNonQuery()
                End Using

                '>> Return record's primary key value.
                Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity gives the last identity value produced on this connection's
                    ' session. The server returns it as a numeric, which SqlClient hands back as a
                    ' Decimal, and CInt converts it, so 42D becomes 42. If no identity value
                    ' exists, the result is DBNull and CInt throws an InvalidCastException, which
                    ' the general catch wraps.
                    intRecordID = CInt(scCommand.ExecuteScalar())
                End Using

                ' The key has already been read by this point, so closing here loses nothing. The
                ' Using block still disposes the connection afterwards.
                scConnection.Close()
            End Using

        Catch exp As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is rather than wrapped, so code that watches for
            ' ThreadAbortException still sees that type.
            Throw

        Catch exp As Exception
            ' Any other failure is wrapped with the table name and the original message. This
            ' includes a SqlException from the insert, a missing parameter, or the cast error from
            ' the identity read. The original exception is kept as InnerException for callers that
            ' need its details.
            Throw New ApplicationException("clsDbxGraderPrinters.Insert: Error inserting record to table ""xGraderPrinters"": " & exp.Message, exp)

        End Try

        ' This line is reached only when both commands succeeded, so the value is the key of the
        ' row just inserted.
        Return intRecordID
    End Function

    '/ <summary>
    '/ Insert a record into table "xGraderPrinters"
    '/ </summary>
    Friend Overloads Shared Sub Insert(ByVal intGraderPrinterID As Integer, ByVal strGraderPrinterNo As String, ByVal strGraderPrinterIPAddress As String, ByVal intLeftBayNo As Integer, ByVal strLeftBayProductCode As String, ByVal strLeftBayFieldID As String, ByVal strLeftBayGrowerID As String, ByVal strLeftBayVendorID As String, ByVal strLeftBayLotNo As String, ByVal strLeftBayLabelName As String, ByVal intRightBayNo As Integer, ByVal strRightBayProductCode As String, ByVal strRightBayFieldID As String, ByVal strRightBayGrowerID As String, ByVal strRightBayVendorID As String, ByVal strRightBayLotNo As String, ByVal strRightBayLabelName As String, ByVal blnIsActive As Boolean)

        ' The caller chooses GraderPrinterID, so one batch turns IDENTITY_INSERT on for the table,
        ' inserts with the explicit key, and turns it off again. SQL Server allows IDENTITY_INSERT
        ' on for only one table per session at a time, which is why the setting is switched off
        ' inside the same batch.
        Const _strStatement As String = "SET IDENTITY_INSERT [xGraderPrinters] ON; INSERT INTO [xGraderPrinters] ([GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive]) " & _
                                         "VALUES (@GraderPrinterID, @GraderPrinterNo, @GraderPrinterIPAddress, @LeftBayNo, @LeftBayProductCode, @LeftBayFieldID, @LeftBayGrowerID, @LeftBayVendorID, @LeftBayLotNo, @LeftBayLabelName, @RightBayNo, @RightBayProductCode, @RightBayFieldID, @RightBayGrowerID, @RightBayVendorID, @RightBayLotNo, @RightBayLabelName, @IsActive); SET IDENTITY_INSERT [xGraderPrinters] OFF"

        Try
            ' The connection is private to this call, so the IDENTITY_INSERT setting applies only
            ' to this session and does not reach other callers' connections.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                ' The parameters must cover @GraderPrinterID plus the same seventeen data values
                ' as the generated-key overload. The SET statements in the batch take no
                ' parameters.
                Using scCommand As New SqlClient.SqlCommand(_strStatement, scConnection)
                    '>> Add parameters.
                    scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID
                    scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                    scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                    scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                    scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                    scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                    scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                    scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
                    ' Nothing lot numbers become NULL here too. Every other string must be
                    ' non-Nothing, or SqlClient reports that parameter as missing.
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

                    ' This runs all three statements of the batch in one round trip. No key is
                    ' read back, because the caller passed it in.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Nothing is read after the insert, so the connection is closed straight away,
                ' before the Using block disposes it.
                scConnection.Close()
            End Using

        Catch exp As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, the same as in the other overloads.
            Throw

        Catch exp As Exception
            ' The message text is the same in all six overloads, so the stack trace, not the text,
            ' shows which one failed.
            Throw New ApplicationException("clsDbxGraderPrinters.Insert: Error inserting record to table ""xGraderPrinters"": " & exp.Message, exp)

        End Try

    End Sub

    '/ <summary>
    '/ Insert a record into table "xGraderPrinters". Returns new record's primary key value.
    '/ </summary>
    Friend Overloads Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal strGraderPrinterNo As String, ByVal strGraderPrinterIPAddress As String, ByVal intLeftBayNo As Integer, ByVal strLeftBayProductCode As String, ByVal strLeftBayFieldID As String, ByVal strLeftBayGrowerID As String, ByVal strLeftBayVendorID As String, ByVal strLeftBayLotNo As String, ByVal strLeftBayLabelName As String, ByVal intRightBayNo As Integer, ByVal strRightBayProductCode As String, ByVal strRightBayFieldID As String, ByVal strRightBayGrowerID As String, ByVal strRightBayVendorID As String, ByVal strRightBayLotNo As String, ByVal strRightBayLabelName As String, ByVal blnIsActive As Boolean) As Integer

        ' This is set by the identity query that follows the insert. Any failure throws before the
        ' Return is reached.
        Dim intRecordID As Integer

        ' This is the same generated-key statement as the self-connecting overload, and the two
        ' must be changed together if the columns change.
        Const _strStatement As String = "INSERT INTO [xGraderPrinters] ([GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive]) " & _
                                         "VALUES (@GraderPrinterNo, @GraderPrinterIPAddress, @LeftBayNo, @LeftBayProductCode, @LeftBayFieldID, @LeftBayGrowerID, @LeftBayVendorID, @LeftBayLotNo, @LeftBayLabelName, @RightBayNo, @RightBayProductCode, @RightBayFieldID, @RightBayGrowerID, @RightBayVendorID, @RightBayLotNo, @RightBayLabelName, @IsActive)"

        Try
            ' This uses the caller's connection, which must already be open. The method neither
            ' opens, closes nor disposes it, so the connection stays usable for the caller's next
            ' command.
            Using scCommand As New SqlClient.SqlCommand(_strStatement, scConnection)
                '>> Add parameters.
                scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
                ' The Nothing-to-NULL rule applies to the two lot numbers only. The other string
                ' arguments must carry a value.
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

                ' If the caller's connection has a pending local transaction, SqlClient refuses
                ' this command because no transaction is assigned to it. Use the overloads that
                ' take a SqlTransaction in that case.
                scCommand.ExecuteNonQuery()
            End Using

            '>> Get the just-inserted record's primary key value.
            Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                ' The caller may run other statements on the same connection, so this query must
                ' follow the insert with nothing in between, or @@Identity may report a different
                ' row's key. CInt converts the Decimal result, and a DBNull result throws and is
                ' wrapped below.
                intRecordID = CInt(scCommand.ExecuteScalar())
            End Using

        Catch exp As Threading.ThreadAbortException
            ' The thread abort keeps its own type instead of becoming an ApplicationException.
            Throw

        Catch exp As Exception
            ' The caller's connection is left open after a failure. Deciding whether to keep using
            ' it is up to the caller.
            Throw New ApplicationException("clsDbxGraderPrinters.Insert: Error inserting record to table ""xGraderPrinters"": " & exp.Message, exp)

        End Try

        ' This is the key of the inserted row, valid because both commands completed without
        ' throwing.
        Return intRecordID
    End Function

    '/ <summary>
    '/ Insert a record into table "xGraderPrinters".
    '/ </summary>
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal intGraderPrinterID As Integer, ByVal strGraderPrinterNo As String, ByVal strGraderPrinterIPAddress As String, ByVal intLeftBayNo As Integer, ByVal strLeftBayProductCode As String, ByVal strLeftBayFieldID As String, ByVal strLeftBayGrowerID As String, ByVal strLeftBayVendorID As String, ByVal strLeftBayLotNo As String, ByVal strLeftBayLabelName As String, ByVal intRightBayNo As Integer, ByVal strRightBayProductCode As String, ByVal strRightBayFieldID As String, ByVal strRightBayGrowerID As String, ByVal strRightBayVendorID As String, ByVal strRightBayLotNo As String, ByVal strRightBayLabelName As String, ByVal blnIsActive As Boolean)

        ' This inserts with a caller-chosen GraderPrinterID but, unlike the self-connecting
        ' explicit-key overload, sends no SET IDENTITY_INSERT. If GraderPrinterID is an identity
        ' column, the caller must already have IDENTITY_INSERT on for this table on the same
        ' connection.
        Const _strStatement As String = "INSERT INTO [xGraderPrinters] ([GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive]) " & _
                                         "VALUES (@GraderPrinterID, @GraderPrinterNo, @GraderPrinterIPAddress, @LeftBayNo, @LeftBayProductCode, @LeftBayFieldID, @LeftBayGrowerID, @LeftBayVendorID, @LeftBayLotNo, @LeftBayLabelName, @RightBayNo, @RightBayProductCode, @RightBayFieldID, @RightBayGrowerID, @RightBayVendorID, @RightBayLotNo, @RightBayLabelName, @IsActive)"

        Try
            ' The command runs on the caller's open connection and leaves it open afterwards.
            Using scCommand As New SqlClient.SqlCommand(_strStatement, scConnection)
                '>> Add parameters.
                scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID
                scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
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

                ' This runs the single insert. Nothing is returned, since the key is the one
                ' passed in.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As Threading.ThreadAbortException
            ' The thread abort is rethrown without wrapping.
            Throw

        Catch exp As Exception
            ' Failures are wrapped with the table name, and the original is kept as the inner
            ' exception.
            Throw New ApplicationException("clsDbxGraderPrinters.Insert: Error inserting record to table ""xGraderPrinters"": " & exp.Message, exp)

        End Try

    End Sub

    '/ <summary>
    '/ Insert a record into table "xGraderPrinters" using a transaction. Returns new record's primary key value.
    '/ </summary>
    Friend Overloads Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal strGraderPrinterNo As String, ByVal strGraderPrinterIPAddress As String, ByVal intLeftBayNo As Integer, ByVal strLeftBayProductCode As String, ByVal strLeftBayFieldID As String, ByVal strLeftBayGrowerID As String, ByVal strLeftBayVendorID As String, ByVal strLeftBayLotNo As String, ByVal strLeftBayLabelName As String, ByVal intRightBayNo As Integer, ByVal strRightBayProductCode As String, ByVal strRightBayFieldID As String, ByVal strRightBayGrowerID As String, ByVal strRightBayVendorID As String, ByVal strRightBayLotNo As String, ByVal strRightBayLabelName As String, ByVal blnIsActive As Boolean) As Integer

        Dim intRecordID As Integer

        ' This is the same generated-key statement as the other returning overloads. Keep the
        ' column list in step with them.
        Const _strStatement As String = "INSERT INTO [xGraderPrinters] ([GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive]) " & _
                                         "VALUES (@GraderPrinterNo, @GraderPrinterIPAddress, @LeftBayNo, @LeftBayProductCode, @LeftBayFieldID, @LeftBayGrowerID, @LeftBayVendorID, @LeftBayLotNo, @LeftBayLabelName, @RightBayNo, @RightBayProductCode, @RightBayFieldID, @RightBayGrowerID, @RightBayVendorID, @RightBayLotNo, @RightBayLabelName, @IsActive)"

        Try
            ' Passing stTransaction enlists the insert in the caller's transaction, so a rollback
            ' by the caller removes the row. Committing or rolling back is left entirely to the
            ' caller.
            Using scCommand As New SqlClient.SqlCommand(_strStatement, scConnection, stTransaction)
                '>> Add parameters.
                scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
                ' A Nothing lot number is stored as NULL. The other string arguments must not be
                ' Nothing.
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

                ' The row is written inside the transaction and becomes permanent only when the
                ' caller commits.
                scCommand.ExecuteNonQuery()
            End Using

            '>> Get the just-inserted record's primary key value.
            Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The identity query is enlisted in the same transaction, which SqlClient requires
                ' while a transaction is pending on the connection. The key is returned before
                ' commit, so it names a row that disappears if the caller later rolls back.
                intRecordID = CInt(scCommand.ExecuteScalar())
            End Using

        Catch exp As Threading.ThreadAbortException
            ' A thread abort goes straight to the caller unwrapped.
            Throw

        Catch exp As Exception
            ' This method does not roll back stTransaction on failure. The caller receives the
            ' ApplicationException and decides whether to roll back.
            Throw New ApplicationException("clsDbxGraderPrinters.Insert: Error inserting record to table ""xGraderPrinters"": " & exp.Message, exp)

        End Try

        ' This is the key produced inside the caller's transaction. It is only durable once the
        ' caller commits.
        Return intRecordID
    End Function

    '/ <summary>
    '/ Insert a record into table "xGraderPrinters" using a transaction.
    '/ </summary>
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal intGraderPrinterID As Integer, ByVal strGraderPrinterNo As String, ByVal strGraderPrinterIPAddress As String, ByVal intLeftBayNo As Integer, ByVal strLeftBayProductCode As String, ByVal strLeftBayFieldID As String, ByVal strLeftBayGrowerID As String, ByVal strLeftBayVendorID As String, ByVal strLeftBayLotNo As String, ByVal strLeftBayLabelName As String, ByVal intRightBayNo As Integer, ByVal strRightBayProductCode As String, ByVal strRightBayFieldID As String, ByVal strRightBayGrowerID As String, ByVal strRightBayVendorID As String, ByVal strRightBayLotNo As String, ByVal strRightBayLabelName As String, ByVal blnIsActive As Boolean)

        ' This is an explicit-key insert inside the caller's transaction. As with the
        ' connection-only explicit-key overload, the batch sends no SET IDENTITY_INSERT, so any
        ' such setting must already be in effect on the connection.
        Const _strStatement As String = "INSERT INTO [xGraderPrinters] ([GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [LeftBayNo], [LeftBayProductCode], [LeftBayFieldID], [LeftBayGrowerID], [LeftBayVendorID], [LeftBayLotNo], [LeftBayLabelName], [RightBayNo], [RightBayProductCode], [RightBayFieldID], [RightBayGrowerID], [RightBayVendorID], [RightBayLotNo], [RightBayLabelName], [IsActive]) " & _
                                         "VALUES (@GraderPrinterID, @GraderPrinterNo, @GraderPrinterIPAddress, @LeftBayNo, @LeftBayProductCode, @LeftBayFieldID, @LeftBayGrowerID, @LeftBayVendorID, @LeftBayLotNo, @LeftBayLabelName, @RightBayNo, @RightBayProductCode, @RightBayFieldID, @RightBayGrowerID, @RightBayVendorID, @RightBayLotNo, @RightBayLabelName, @IsActive)"

        Try
            ' The command is bound to both the caller's connection and its transaction, which
            ' SqlClient needs whenever a transaction is pending on that connection.
            Using scCommand As New SqlClient.SqlCommand(_strStatement, scConnection, stTransaction)
                '>> Add parameters.
                scCommand.Parameters.Add("@GraderPrinterID", SqlDbType.Int).Value = intGraderPrinterID
                scCommand.Parameters.Add("@GraderPrinterNo", SqlDbType.NVarChar).Value = strGraderPrinterNo
                scCommand.Parameters.Add("@GraderPrinterIPAddress", SqlDbType.NVarChar).Value = strGraderPrinterIPAddress
                scCommand.Parameters.Add("@LeftBayNo", SqlDbType.Int).Value = intLeftBayNo
                scCommand.Parameters.Add("@LeftBayProductCode", SqlDbType.NVarChar).Value = strLeftBayProductCode
                scCommand.Parameters.Add("@LeftBayFieldID", SqlDbType.NVarChar).Value = strLeftBayFieldID
                scCommand.Parameters.Add("@LeftBayGrowerID", SqlDbType.NVarChar).Value = strLeftBayGrowerID
                scCommand.Parameters.Add("@LeftBayVendorID", SqlDbType.NVarChar).Value = strLeftBayVendorID
                ' Nothing becomes DBNull.Value for the lot numbers only.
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

                ' The row is written within the caller's transaction, and no key is read back
                ' because it was supplied.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As Threading.ThreadAbortException
            ' The thread abort keeps its type and is not wrapped.
            Throw

        Catch exp As Exception
            ' The transaction is left as it was. Rolling back after this exception is the caller's
            ' responsibility.
            Throw New ApplicationException("clsDbxGraderPrinters.Insert: Error inserting record to table ""xGraderPrinters"": " & exp.Message, exp)

        End Try

    End Sub

End Class
