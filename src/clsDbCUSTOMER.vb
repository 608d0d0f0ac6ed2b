Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbCUSTOMER

#Region "InsertOperations"

#Region "InsertMethodsWithoutGeneratingConnection"

    ''' <summary>
    ''' Create new record in database table "CUSTOMER".
    ''' </summary>
    ''' <param name="strfldCustomerCode">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerCode".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerName">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerName".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerAddress">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerAddress".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerCity">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerCity".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerState">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerState".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerPostcode">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerPostcode".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerTel">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerTel".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerFax">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerFax".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerEmail">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerEmail".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerWeb">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerWeb".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerABN">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerABN".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerContact1">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerContact1".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerContact2">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerContact2".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="blnfldCustomerActive">A <see cref="Boolean"/> to be stored in table field "CUSTOMER.fldCustomerActive".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="lngfldCustomerPoints">A <see cref="Int64"/> to be stored in table field "CUSTOMER.fldCustomerPoints".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <returns>
    ''' <see cref="Int64"/>: Primary key value of inserted record in database table "CUSTOMER".
    ''' </returns>
    ''' <remarks>
    ''' This method will open new <see cref="SqlConnection">SqlConnection</see> to database,
    ''' will insert record to table "CUSTOMER", read value of inserted key column "CUSTOMER.fldCustomerID" and close the <see cref="SqlConnection">SqlConnection</see>.
    ''' </remarks>
    Friend Shared Function Insert _
        (ByVal strfldCustomerCode As String, _
         ByVal strfldCustomerName As String, _
         ByVal strfldCustomerAddress As String, _
         ByVal strfldCustomerCity As String, _
         ByVal strfldCustomerState As String, _
         ByVal strfldCustomerPostcode As String, _
         ByVal strfldCustomerTel As String, _
         ByVal strfldCustomerFax As String, _
         ByVal strfldCustomerEmail As String, _
         ByVal strfldCustomerWeb As String, _
         ByVal strfldCustomerABN As String, _
         ByVal strfldCustomerContact1 As String, _
         ByVal strfldCustomerContact2 As String, _
         ByVal blnfldCustomerActive As Nullable(Of System.Boolean), _
         ByVal lngfldCustomerPoints As Nullable(Of System.Int64)) _
            As Long

        ' lngKey is declared outside the Try so the Return after End Try can use it.
        Dim lngKey As Long
        ' The method opens its own connection from g_strConnectionString, runs the INSERT and
        ' the identity SELECT as one batch on that connection, then closes it. The two
        ' statements are not wrapped in a transaction. If the SELECT fails, the row stays
        ' inserted while the caller only receives an exception.
        Try

            ' The column list and the VALUES list are matched by position. A new column must
            ' be added to both at the same place, with a parameter whose name matches its
            ' placeholder exactly. fldCustomerID is not listed, because this overload relies
            ' on the database to generate it and reads it back below.
            Dim strsqlINSERT As String = "INSERT INTO [CUSTOMER] ([fldCustomerCode], [fldCustomerName], " & _
                "[fldCustomerAddress], [fldCustomerCity], " & _
                "[fldCustomerState], [fldCustomerPostcode], " & _
                "[fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], " & _
                "[fldCustomerABN], [fldCustomerContact1], " & _
                "[fldCustomerContact2], [fldCustomerActive], " & _
                "[fldCustomerPoints]) " & _
           "VALUES (@fldCustomerCode, @fldCustomerName, " & _
                "@fldCustomerAddress, @fldCustomerCity, " & _
                "@fldCustomerState, @fldCustomerPostcode, " & _
                "@fldCustomerTel, @fldCustomerFax, " & _
                "@fldCustomerEmail, @fldCustomerWeb, " & _
                "@fldCustomerABN, @fldCustomerContact1, " & _
                "@fldCustomerContact2, @fldCustomerActive, " & _
                "@fldCustomerPoints); SELECT SCOPE_IDENTITY()"

            ' The Using block disposes the connection, and so closes it, even when an
            ' exception skips the explicit Close further down.
            Using cnn As _
                New SqlClient.SqlConnection(g_strConnectionString)
                ' The connection is opened once for the batch.
                cnn.Open()

                Using cmd As _
                    New SqlClient.SqlCommand(strsqlINSERT, cnn)

                    ' Code and Name have no Nothing check. Passing Nothing leaves the
                    ' parameter unsupplied, so the server rejects the INSERT and the error
                    ' comes back wrapped in ApplicationException. No size is given, so
                    ' SqlClient sizes each varchar from the string itself. A string longer
                    ' than the column fails the INSERT. Values go as non-Unicode varchar, so
                    ' characters outside the database code page are not preserved.
                    cmd.Parameters.Add("@fldCustomerCode", _
                        SqlDbType.VarChar).Value = strfldCustomerCode
                    cmd.Parameters.Add("@fldCustomerName", _
                        SqlDbType.VarChar).Value = strfldCustomerName
                    ' Nothing is replaced by DBNull.Value because SqlClient treats a parameter
                    ' whose Value is Nothing as not supplied, and the INSERT would then fail
                    ' with a missing-parameter error. Only Nothing maps to NULL. An empty
                    ' string "" is not Nothing and is stored as an empty varchar value. The
                    ' same rule holds for every optional string below.
                    If (strfldCustomerAddress Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerAddress", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerAddress", _
                            SqlDbType.VarChar).Value = strfldCustomerAddress
                    End If
                    If (strfldCustomerCity Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerCity", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerCity", _
                            SqlDbType.VarChar).Value = strfldCustomerCity
                    End If
                    If (strfldCustomerState Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerState", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerState", _
                            SqlDbType.VarChar).Value = strfldCustomerState
                    End If
                    If (strfldCustomerPostcode Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerPostcode", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerPostcode", _
                            SqlDbType.VarChar).Value = strfldCustomerPostcode
                    End If
                    If (strfldCustomerTel Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerTel", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerTel", _
                            SqlDbType.VarChar).Value = strfldCustomerTel
                    End If
                    If (strfldCustomerFax Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerFax", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerFax", _
                            SqlDbType.VarChar).Value = strfldCustomerFax
                    End If
                    If (strfldCustomerEmail Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerEmail", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerEmail", _
                            SqlDbType.VarChar).Value = strfldCustomerEmail
                    End If
                    If (strfldCustomerWeb Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerWeb", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerWeb", _
                            SqlDbType.VarChar).Value = strfldCustomerWeb
                    End If
                    If (strfldCustomerABN Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerABN", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerABN", _
                            SqlDbType.VarChar).Value = strfldCustomerABN
                    End If
                    If (strfldCustomerContact1 Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerContact1", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerContact1", _
                            SqlDbType.VarChar).Value = strfldCustomerContact1
                    End If
                    If (strfldCustomerContact2 Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerContact2", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerContact2", _
                            SqlDbType.VarChar).Value = strfldCustomerContact2
                    End If
                    ' A Nullable(Of Boolean) with no value boxes to Nothing, so the code tests
                    ' HasValue rather than Is Nothing and supplies DBNull explicitly. A set
                    ' value boxes as a plain Boolean, so True is stored as bit 1 and False as
                    ' 0.
                    If Not blnfldCustomerActive.HasValue Then
                        cmd.Parameters.Add("@fldCustomerActive", _
                            SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerActive", _
                            SqlDbType.Bit).Value = blnfldCustomerActive
                    End If
                    ' BigInt covers the full Int64 range, so any points value, including zero
                    ' and negatives, is sent unchanged. Only a missing value becomes NULL.
                    If Not lngfldCustomerPoints.HasValue Then
                        cmd.Parameters.Add("@fldCustomerPoints", _
                            SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerPoints", _
                            SqlDbType.BigInt).Value = lngfldCustomerPoints
                    End If

                    ' A failing INSERT raises a SqlException, and the Catch below handles it.
                    ' SCOPE_IDENTITY() runs in the same batch as the INSERT, so it reports the
                    ' key of this CUSTOMER row and not one made by a trigger on another table.
                    ' It comes back as a numeric value, boxed as Decimal, and CType converts it
                    ' to Int64. For example, an identity of 1042 arrives as 1042D and is
                    ' returned as 1042. If no identity was generated, the result is DBNull and
                    ' the cast throws InvalidCastException, which surfaces as the
                    ' ApplicationException below.
                    lngKey = CType(cmd.ExecuteScalar(), System.Int64)

                End Using

                ' This closes the connection on the success path. If an earlier line throws,
                ' Dispose at End Using closes it instead.
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException must be caught before the general Exception clause, because
            ' Catch clauses are tried in order. Rethrowing it keeps a thread abort from being
            ' wrapped and reported as a database error.
            Throw
        Catch ex As Exception
            ' Every other failure is rethrown as ApplicationException with the original kept
            ' as InnerException. This covers a failed open, a missing parameter, an SQL error
            ' or a failed cast. The message reads: clsDbCUSTOMER.Insert: Error inserting
            ' record to table "CUSTOMER": followed by the inner message. No key is returned in
            ' that case.
            Throw New ApplicationException( _
                "clsDbCUSTOMER.Insert: Error inserting record to table """ & _
                "CUSTOMER" & """: " & ex.Message, ex)

        End Try

        ' This line is reached only on success, because every Catch throws. lngKey then holds
        ' the value read by the identity SELECT.
        Return lngKey

    End Function

    ''' <summary>
    ''' Create new record in database table "CUSTOMER".
    ''' </summary>
    ''' <param name="lngfldCustomerID">A <see cref="Int64"/> to be stored in table field "CUSTOMER.fldCustomerID".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerCode">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerCode".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerName">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerName".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerAddress">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerAddress".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerCity">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerCity".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerState">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerState".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerPostcode">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerPostcode".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerTel">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerTel".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerFax">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerFax".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerEmail">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerEmail".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerWeb">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerWeb".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerABN">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerABN".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerContact1">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerContact1".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerContact2">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerContact2".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="blnfldCustomerActive">A <see cref="Boolean"/> to be stored in table field "CUSTOMER.fldCustomerActive".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="lngfldCustomerPoints">A <see cref="Int64"/> to be stored in table field "CUSTOMER.fldCustomerPoints".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <remarks>
    ''' This method will open new <see cref="SqlConnection">SqlConnection</see> to database,
    ''' will insert record to table "CUSTOMER" and close the <see cref="SqlConnection">SqlConnection</see>.
    ''' </remarks>
    Friend Shared Sub Insert _
        (ByVal lngfldCustomerID As Int64, _
         ByVal strfldCustomerCode As String, _
         ByVal strfldCustomerName As String, _
         ByVal strfldCustomerAddress As String, _
         ByVal strfldCustomerCity As String, _
         ByVal strfldCustomerState As String, _
         ByVal strfldCustomerPostcode As String, _
         ByVal strfldCustomerTel As String, _
         ByVal strfldCustomerFax As String, _
         ByVal strfldCustomerEmail As String, _
         ByVal strfldCustomerWeb As String, _
         ByVal strfldCustomerABN As String, _
         ByVal strfldCustomerContact1 As String, _
         ByVal strfldCustomerContact2 As String, _
         ByVal blnfldCustomerActive As Nullable(Of System.Boolean), _
         ByVal lngfldCustomerPoints As Nullable(Of System.Int64))

        ' This behaves like the key-returning overload, except that the caller supplies
        ' fldCustomerID and no key is read back. fldCustomerID is an identity column, so SQL
        ' Server accepts an explicit value only while IDENTITY_INSERT is ON for CUSTOMER in
        ' the session running the INSERT. This method opens its own connection, so the setting
        ' is turned on and off in the same batch as the INSERT. A value already present in a
        ' unique key column fails the INSERT.
        Try

            ' fldCustomerID is the first column here, and @fldCustomerID is the first
            ' placeholder. Any column added later must go into both lists at the same
            ' position.
            Dim strsqlINSERT As String = "SET IDENTITY_INSERT [CUSTOMER] ON; INSERT INTO [CUSTOMER] ([fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
                "[fldCustomerAddress], [fldCustomerCity], " & _
                "[fldCustomerState], [fldCustomerPostcode], " & _
                "[fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], " & _
                "[fldCustomerABN], [fldCustomerContact1], " & _
                "[fldCustomerContact2], [fldCustomerActive], " & _
                "[fldCustomerPoints]) " & _
           "VALUES (@fldCustomerID, @fldCustomerCode, @fldCustomerName, " & _
                "@fldCustomerAddress, @fldCustomerCity, " & _
                "@fldCustomerState, @fldCustomerPostcode, " & _
                "@fldCustomerTel, @fldCustomerFax, " & _
                "@fldCustomerEmail, @fldCustomerWeb, " & _
                "@fldCustomerABN, @fldCustomerContact1, " & _
                "@fldCustomerContact2, @fldCustomerActive, " & _
                "@fldCustomerPoints); SET IDENTITY_INSERT [CUSTOMER] OFF"

            ' The connection is owned and disposed by this method. Only the INSERT runs on it,
            ' since the caller already knows the key.
            Using cnn As _
                New SqlClient.SqlConnection(g_strConnectionString)
                cnn.Open()

                Using cmd As _
                    New SqlClient.SqlCommand(strsqlINSERT, cnn)

                    ' BigInt matches Int64 exactly, so the ID passes through unchanged. Zero
                    ' and negative values are sent as given and are refused only if the table
                    ' refuses them.
                    cmd.Parameters.Add("@fldCustomerID", _
                        SqlDbType.BigInt).Value = lngfldCustomerID
                    ' As in every overload, a Nothing code or name is not converted to NULL.
                    ' It reaches SqlClient as an unsupplied parameter and fails.
                    cmd.Parameters.Add("@fldCustomerCode", _
                        SqlDbType.VarChar).Value = strfldCustomerCode
                    cmd.Parameters.Add("@fldCustomerName", _
                        SqlDbType.VarChar).Value = strfldCustomerName
                    ' Only Nothing becomes NULL. An empty string is written as an empty value,
                    ' here and for each optional string below.
                    If (strfldCustomerAddress Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerAddress", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerAddress", _
                            SqlDbType.VarChar).Value = strfldCustomerAddress
                    End If
                    If (strfldCustomerCity Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerCity", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerCity", _
                            SqlDbType.VarChar).Value = strfldCustomerCity
                    End If
                    If (strfldCustomerState Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerState", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerState", _
                            SqlDbType.VarChar).Value = strfldCustomerState
                    End If
                    If (strfldCustomerPostcode Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerPostcode", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerPostcode", _
                            SqlDbType.VarChar).Value = strfldCustomerPostcode
                    End If
                    If (strfldCustomerTel Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerTel", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerTel", _
                            SqlDbType.VarChar).Value = strfldCustomerTel
                    End If
                    If (strfldCustomerFax Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerFax", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerFax", _
                            SqlDbType.VarChar).Value = strfldCustomerFax
                    End If
                    If (strfldCustomerEmail Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerEmail", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerEmail", _
                            SqlDbType.VarChar).Value = strfldCustomerEmail
                    End If
                    If (strfldCustomerWeb Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerWeb", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerWeb", _
                            SqlDbType.VarChar).Value = strfldCustomerWeb
                    End If
                    If (strfldCustomerABN Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerABN", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerABN", _
                            SqlDbType.VarChar).Value = strfldCustomerABN
                    End If
                    If (strfldCustomerContact1 Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerContact1", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerContact1", _
                            SqlDbType.VarChar).Value = strfldCustomerContact1
                    End If
                    If (strfldCustomerContact2 Is Nothing) Then
                        cmd.Parameters.Add("@fldCustomerContact2", _
                            SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerContact2", _
                            SqlDbType.VarChar).Value = strfldCustomerContact2
                    End If
                    ' HasValue is tested because an empty Nullable boxes to Nothing, which
                    ' SqlClient would treat as unsupplied.
                    If Not blnfldCustomerActive.HasValue Then
                        cmd.Parameters.Add("@fldCustomerActive", _
                            SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerActive", _
                            SqlDbType.Bit).Value = blnfldCustomerActive
                    End If
                    ' Any Int64 points value fits BigInt. An unset value is stored as NULL,
                    ' not as 0.
                    If Not lngfldCustomerPoints.HasValue Then
                        cmd.Parameters.Add("@fldCustomerPoints", _
                            SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldCustomerPoints", _
                            SqlDbType.BigInt).Value = lngfldCustomerPoints
                    End If

                    ' The row count is not checked. A rejected explicit ID or a missing
                    ' required value raises an exception, which is wrapped below.
                    cmd.ExecuteNonQuery()

                End Using

                ' This is an explicit close after a successful INSERT. On failure, End Using
                ' disposes and closes the connection.
                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' This must stay ahead of the general Catch so thread aborts are not reported as
            ' insert errors.
            Throw
        Catch ex As Exception
            ' Errors are wrapped with the original as InnerException, so callers can inspect
            ' the SqlException behind the message.
            Throw New ApplicationException( _
                "clsDbCUSTOMER.Insert: Error inserting record to table """ & _
                "CUSTOMER" & """: " & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region "InsertMethodsWithCallerGeneratedConnection"

    ''' <summary>
    ''' Create new record in database table "CUSTOMER".
    ''' </summary>
    ''' <param name="scConnection">A <see cref="SqlConnection"/> that will be used to
    ''' insert record to database. Cannot be NULL (Nothing in Visual Basic).
    ''' Connection must be opened by the caller.</param>
    ''' <param name="strfldCustomerCode">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerCode".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerName">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerName".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerAddress">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerAddress".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerCity">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerCity".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerState">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerState".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerPostcode">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerPostcode".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerTel">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerTel".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerFax">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerFax".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerEmail">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerEmail".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerWeb">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerWeb".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerABN">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerABN".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerContact1">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerContact1".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerContact2">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerContact2".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="blnfldCustomerActive">A <see cref="Boolean"/> to be stored in table field "CUSTOMER.fldCustomerActive".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="lngfldCustomerPoints">A <see cref="Int64"/> to be stored in table field "CUSTOMER.fldCustomerPoints".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <returns>
    ''' <see cref="Int64"/>: Primary key value of inserted record in database table "CUSTOMER".
    ''' </returns>
    ''' <remarks>
    ''' This method will use existing <see cref="SqlClient.SqlConnection">SqlConnection</see> to insert record
    ''' to database table "CUSTOMER" and read value of inserted key column "CUSTOMER.fldCustomerID".
    ''' </remarks>
    Friend Shared Function Insert _
        (ByVal scConnection As SqlClient.SqlConnection, _
         ByVal strfldCustomerCode As String, _
         ByVal strfldCustomerName As String, _
         ByVal strfldCustomerAddress As String, _
         ByVal strfldCustomerCity As String, _
         ByVal strfldCustomerState As String, _
         ByVal strfldCustomerPostcode As String, _
         ByVal strfldCustomerTel As String, _
         ByVal strfldCustomerFax As String, _
         ByVal strfldCustomerEmail As String, _
         ByVal strfldCustomerWeb As String, _
         ByVal strfldCustomerABN As String, _
         ByVal strfldCustomerContact1 As String, _
         ByVal strfldCustomerContact2 As String, _
         ByVal blnfldCustomerActive As Nullable(Of System.Boolean), _
         ByVal lngfldCustomerPoints As Nullable(Of System.Int64)) _
            As Long

        ' lngKey is declared outside the Try so it is still in scope for the Return after End
        ' Try.
        Dim lngKey As Long

        ' The caller owns scConnection and must have opened it. Both the INSERT and the
        ' identity SELECT run on it, and this method never closes or disposes it, on success
        ' or on failure.
        Try

            ' This statement must stay identical to the one in the own-connection
            ' key-returning overload. The column and placeholder lists correspond by position,
            ' and fldCustomerID is left for the database to generate.
            Dim strsqlINSERT As String = "INSERT INTO [CUSTOMER] ([fldCustomerCode], [fldCustomerName], " & _
                "[fldCustomerAddress], [fldCustomerCity], " & _
                "[fldCustomerState], [fldCustomerPostcode], " & _
                "[fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], " & _
                "[fldCustomerABN], [fldCustomerContact1], " & _
                "[fldCustomerContact2], [fldCustomerActive], " & _
                "[fldCustomerPoints]) " & _
           "VALUES (@fldCustomerCode, @fldCustomerName, " & _
                "@fldCustomerAddress, @fldCustomerCity, " & _
                "@fldCustomerState, @fldCustomerPostcode, " & _
                "@fldCustomerTel, @fldCustomerFax, " & _
                "@fldCustomerEmail, @fldCustomerWeb, " & _
                "@fldCustomerABN, @fldCustomerContact1, " & _
                "@fldCustomerContact2, @fldCustomerActive, " & _
                "@fldCustomerPoints); SELECT SCOPE_IDENTITY()"

            ' No Transaction is assigned to this command. If the caller has begun a
            ' SqlTransaction on scConnection, SqlClient refuses to run a command that is not
            ' enlisted in it and throws InvalidOperationException, which is wrapped below.
            Using cmd As _
                New SqlClient.SqlCommand(strsqlINSERT, scConnection)

                ' Code and Name must not be Nothing. There is no DBNull mapping for them, so
                ' the server reports a missing parameter.
                cmd.Parameters.Add("@fldCustomerCode", _
                    SqlDbType.VarChar).Value = strfldCustomerCode
                cmd.Parameters.Add("@fldCustomerName", _
                    SqlDbType.VarChar).Value = strfldCustomerName
                ' Nothing is mapped to DBNull because SqlClient would treat a Nothing value as
                ' a missing parameter. An empty string is stored as "".
                If (strfldCustomerAddress Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerAddress", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerAddress", _
                        SqlDbType.VarChar).Value = strfldCustomerAddress
                End If
                If (strfldCustomerCity Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerCity", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerCity", _
                        SqlDbType.VarChar).Value = strfldCustomerCity
                End If
                If (strfldCustomerState Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerState", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerState", _
                        SqlDbType.VarChar).Value = strfldCustomerState
                End If
                If (strfldCustomerPostcode Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerPostcode", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerPostcode", _
                        SqlDbType.VarChar).Value = strfldCustomerPostcode
                End If
                If (strfldCustomerTel Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerTel", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerTel", _
                        SqlDbType.VarChar).Value = strfldCustomerTel
                End If
                If (strfldCustomerFax Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerFax", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerFax", _
                        SqlDbType.VarChar).Value = strfldCustomerFax
                End If
                If (strfldCustomerEmail Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerEmail", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerEmail", _
                        SqlDbType.VarChar).Value = strfldCustomerEmail
                End If
                If (strfldCustomerWeb Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerWeb", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerWeb", _
                        SqlDbType.VarChar).Value = strfldCustomerWeb
                End If
                If (strfldCustomerABN Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerABN", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerABN", _
                        SqlDbType.VarChar).Value = strfldCustomerABN
                End If
                If (strfldCustomerContact1 Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerContact1", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerContact1", _
                        SqlDbType.VarChar).Value = strfldCustomerContact1
                End If
                If (strfldCustomerContact2 Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerContact2", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerContact2", _
                        SqlDbType.VarChar).Value = strfldCustomerContact2
                End If
                ' An unset Nullable is sent as DBNull explicitly. True and False are stored as
                ' bit 1 and bit 0.
                If Not blnfldCustomerActive.HasValue Then
                    cmd.Parameters.Add("@fldCustomerActive", _
                        SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerActive", _
                        SqlDbType.Bit).Value = blnfldCustomerActive
                End If
                ' An unset points value becomes NULL rather than 0, so a NULL column and a
                ' zero balance stay distinguishable.
                If Not lngfldCustomerPoints.HasValue Then
                    cmd.Parameters.Add("@fldCustomerPoints", _
                        SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerPoints", _
                        SqlDbType.BigInt).Value = lngfldCustomerPoints
                End If

                ' The identity SELECT runs in the same batch, after the INSERT. The INSERT's
                ' failure skips it and goes straight to the Catch clauses. The numeric result
                ' is converted to Int64 as in the own-connection overload, so identity 1042 is
                ' returned as 1042. A DBNull result fails the cast and is rethrown as
                ' ApplicationException.
                lngKey = CType(cmd.ExecuteScalar(), System.Int64)

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Catch order matters here as well. A thread abort is rethrown untouched instead
            ' of being wrapped.
            Throw
        Catch ex As Exception
            ' Errors from either the INSERT or the identity SELECT end up here. The message
            ' does not say which of the two failed, but InnerException does.
            Throw New ApplicationException( _
                "clsDbCUSTOMER.Insert: Error inserting record to table """ & _
                "CUSTOMER" & """: " & ex.Message, ex)

        End Try

        ' This line is reached only when both the INSERT and the identity SELECT succeeded on
        ' scConnection.
        Return lngKey

    End Function

    ''' <summary>
    ''' Create new record in database table "CUSTOMER".
    ''' </summary>
    ''' <param name="scConnection">A <see cref="SqlConnection"/> that will be used to
    ''' insert record to database. Cannot be NULL (Nothing in Visual Basic).
    ''' Connection must be opened by the caller.</param>
    ''' <param name="lngfldCustomerID">A <see cref="Int64"/> to be stored in table field "CUSTOMER.fldCustomerID".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerCode">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerCode".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerName">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerName".
    ''' This parameter cannot be NULL (Nothing in Visual Basic).</param>
    ''' <param name="strfldCustomerAddress">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerAddress".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerCity">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerCity".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerState">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerState".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerPostcode">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerPostcode".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerTel">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerTel".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerFax">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerFax".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerEmail">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerEmail".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerWeb">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerWeb".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerABN">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerABN".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerContact1">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerContact1".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="strfldCustomerContact2">A <see cref="String"/> to be stored in table field "CUSTOMER.fldCustomerContact2".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="blnfldCustomerActive">A <see cref="Boolean"/> to be stored in table field "CUSTOMER.fldCustomerActive".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <param name="lngfldCustomerPoints">A <see cref="Int64"/> to be stored in table field "CUSTOMER.fldCustomerPoints".
    ''' This parameter can be NULL (Nothing in Visual Basic) to write NULL value in database table.</param>
    ''' <remarks>
    ''' This method will use existing <see cref="SqlClient.SqlConnection">SqlConnection</see> to insert record
    ''' to database table "CUSTOMER".
    ''' </remarks>
    Friend Shared Sub Insert _
        (ByVal scConnection As SqlClient.SqlConnection, _
         ByVal lngfldCustomerID As Int64, _
         ByVal strfldCustomerCode As String, _
         ByVal strfldCustomerName As String, _
         ByVal strfldCustomerAddress As String, _
         ByVal strfldCustomerCity As String, _
         ByVal strfldCustomerState As String, _
         ByVal strfldCustomerPostcode As String, _
         ByVal strfldCustomerTel As String, _
         ByVal strfldCustomerFax As String, _
         ByVal strfldCustomerEmail As String, _
         ByVal strfldCustomerWeb As String, _
         ByVal strfldCustomerABN As String, _
         ByVal strfldCustomerContact1 As String, _
         ByVal strfldCustomerContact2 As String, _
         ByVal blnfldCustomerActive As Nullable(Of System.Boolean), _
         ByVal lngfldCustomerPoints As Nullable(Of System.Int64))

        ' The caller owns scConnection and must open it before the call. This method never
        ' opens or closes it. IDENTITY_INSERT is a session setting, so a SET IDENTITY_INSERT
        ' CUSTOMER ON issued by the caller on this same connection beforehand applies to this
        ' INSERT. A duplicate value in a unique key column fails the INSERT and is wrapped
        ' below.
        Try

            ' This is the same explicit-key statement as the own-connection overload. Keep the
            ' two lists aligned by position and the placeholder names equal to the parameter
            ' names added below.
            Dim strsqlINSERT As String = "INSERT INTO [CUSTOMER] ([fldCustomerID], [fldCustomerCode], [fldCustomerName], " & _
                "[fldCustomerAddress], [fldCustomerCity], " & _
                "[fldCustomerState], [fldCustomerPostcode], " & _
                "[fldCustomerTel], [fldCustomerFax], " & _
                "[fldCustomerEmail], [fldCustomerWeb], " & _
                "[fldCustomerABN], [fldCustomerContact1], " & _
                "[fldCustomerContact2], [fldCustomerActive], " & _
                "[fldCustomerPoints]) " & _
           "VALUES (@fldCustomerID, @fldCustomerCode, @fldCustomerName, " & _
                "@fldCustomerAddress, @fldCustomerCity, " & _
                "@fldCustomerState, @fldCustomerPostcode, " & _
                "@fldCustomerTel, @fldCustomerFax, " & _
                "@fldCustomerEmail, @fldCustomerWeb, " & _
                "@fldCustomerABN, @fldCustomerContact1, " & _
                "@fldCustomerContact2, @fldCustomerActive, " & _
                "@fldCustomerPoints)"

            ' As in the other caller-connection overload, the command is not enlisted in any
            ' SqlTransaction. A transaction the caller has open on scConnection therefore
            ' makes execution throw InvalidOperationException.
            Using cmd As _
                New SqlClient.SqlCommand(strsqlINSERT, scConnection)

                ' The ID is bound as BigInt with no range check, so any Int64 value the caller
                ' passes is sent as is.
                cmd.Parameters.Add("@fldCustomerID", _
                    SqlDbType.BigInt).Value = lngfldCustomerID
                ' Code and Name are bound without a Nothing check. Passing Nothing leaves the
                ' parameter unsupplied and the INSERT fails.
                cmd.Parameters.Add("@fldCustomerCode", _
                    SqlDbType.VarChar).Value = strfldCustomerCode
                cmd.Parameters.Add("@fldCustomerName", _
                    SqlDbType.VarChar).Value = strfldCustomerName
                ' The same mapping applies to each optional string below. Nothing becomes
                ' NULL, and "" is stored as an empty string.
                If (strfldCustomerAddress Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerAddress", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerAddress", _
                        SqlDbType.VarChar).Value = strfldCustomerAddress
                End If
                If (strfldCustomerCity Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerCity", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerCity", _
                        SqlDbType.VarChar).Value = strfldCustomerCity
                End If
                If (strfldCustomerState Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerState", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerState", _
                        SqlDbType.VarChar).Value = strfldCustomerState
                End If
                If (strfldCustomerPostcode Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerPostcode", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerPostcode", _
                        SqlDbType.VarChar).Value = strfldCustomerPostcode
                End If
                If (strfldCustomerTel Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerTel", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerTel", _
                        SqlDbType.VarChar).Value = strfldCustomerTel
                End If
                If (strfldCustomerFax Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerFax", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerFax", _
                        SqlDbType.VarChar).Value = strfldCustomerFax
                End If
                If (strfldCustomerEmail Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerEmail", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerEmail", _
                        SqlDbType.VarChar).Value = strfldCustomerEmail
                End If
                If (strfldCustomerWeb Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerWeb", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerWeb", _
                        SqlDbType.VarChar).Value = strfldCustomerWeb
                End If
                If (strfldCustomerABN Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerABN", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerABN", _
                        SqlDbType.VarChar).Value = strfldCustomerABN
                End If
                If (strfldCustomerContact1 Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerContact1", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerContact1", _
                        SqlDbType.VarChar).Value = strfldCustomerContact1
                End If
                If (strfldCustomerContact2 Is Nothing) Then
                    cmd.Parameters.Add("@fldCustomerContact2", _
                        SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerContact2", _
                        SqlDbType.VarChar).Value = strfldCustomerContact2
                End If
                ' DBNull is supplied for an unset flag, because a boxed empty Nullable is
                ' Nothing.
                If Not blnfldCustomerActive.HasValue Then
                    cmd.Parameters.Add("@fldCustomerActive", _
                        SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerActive", _
                        SqlDbType.Bit).Value = blnfldCustomerActive
                End If
                ' An unset value goes as DBNull, and a set value is sent unchanged as BigInt.
                If Not lngfldCustomerPoints.HasValue Then
                    cmd.Parameters.Add("@fldCustomerPoints", _
                        SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@fldCustomerPoints", _
                        SqlDbType.BigInt).Value = lngfldCustomerPoints
                End If

                ' The outcome is signalled only by an exception. There is no return value to
                ' inspect.
                cmd.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' The abort is passed through unchanged. Only the Exception clause below wraps
            ' errors.
            Throw
        Catch ex As Exception
            ' Errors are wrapped with the same message text as the other overloads. Callers
            ' catching ApplicationException handle all four overloads alike.
            Throw New ApplicationException( _
                "clsDbCUSTOMER.Insert: Error inserting record to table """ & _
                "CUSTOMER" & """: " & ex.Message, ex)

        End Try

    End Sub

#End Region

#End Region

End Class
