' Writes rows of the CUSTOMER table through parameterised SQL Server commands. The two Insert
' overloads run on a connection and transaction the caller supplies. One lets the server assign
' the key and returns it, and the other writes a key the caller gives. The Update overloads come
' in two shapes, each in two forms. The full-row shape overwrites every non-key column, and the
' ParamArray shape builds its SET clause from the names of the parameters passed in. One form of
' each opens its own connection from g_strConnectionString, and the other runs on an open
' connection the caller owns. Every method binds Nothing optional values as DBNull, rethrows a
' thread abort unchanged and wraps any other failure in an ApplicationException that names the
' method and the table.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbCUSTOMER

  ''' <summary>
  ''' Binds all fifteen non-key values, runs the insert and the key read-back as one batch on the
  ''' caller's connection and transaction, and returns the key the server produced. The connection
  ''' must already be open, because this method neither opens nor closes it. Commit or rollback is
  ''' left to the caller, so a rolled-back transaction also removes the row whose key was returned.
  ''' </summary>
  Friend Shared Function Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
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
    ByVal blnfldCustomerActive As Nullable(Of Boolean), _
    ByVal lngfldCustomerPoints As Nullable(Of Long)) _
    As Long

    ' The key column is left out of the column list so that the server assigns it; the new key is
    ' read back by the SELECT at the end of the same batch.
    Const strSQL As String = "INSERT INTO [CUSTOMER] ([fldCustomerCode], " & _
      "[fldCustomerName], [fldCustomerAddress], [fldCustomerCity], " & _
      "[fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], " & _
      "[fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], " & _
      "[fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], " & _
      "[fldCustomerActive], [fldCustomerPoints]) VALUES (" & _
      "@fldCustomerCode, @fldCustomerName, @fldCustomerAddress, " & _
      "@fldCustomerCity, " & _
      "@fldCustomerState, @fldCustomerPostcode, @fldCustomerTel, " & _
      "@fldCustomerFax, @fldCustomerEmail, @fldCustomerWeb, " & _
      "@fldCustomerABN, @fldCustomerContact1, @fldCustomerContact2, " & _
      "@fldCustomerActive, @fldCustomerPoints); SELECT SCOPE_IDENTITY()"

    ' The insert and the key read-back run inside one Try, so a failure in either is reported
    ' with the same message.
    Try
      ' The transaction is attached to the command because SqlClient refuses to execute a command
      ' on a connection with a pending local transaction unless the command carries that same
      ' transaction. Nothing is accepted when no transaction is pending.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        ' Code and name are bound with no DBNull check, so a Nothing value leaves the parameter
        ' without a value. SqlClient then fails the command, and the caller sees that as the
        ' wrapped ApplicationException below. The VarChar parameters are added without a size, so
        ' SqlClient sizes each one from the string it is given.
        scCommand.Parameters.Add("@fldCustomerCode", SqlDbType.VarChar).Value = strfldCustomerCode
        scCommand.Parameters.Add("@fldCustomerName", SqlDbType.VarChar).Value = strfldCustomerName
        ' Only Nothing becomes NULL in the column. An empty string is sent as an empty string, so
        ' callers that mean "no value" must pass Nothing rather than "".
        If (strfldCustomerAddress Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = strfldCustomerAddress
        End If
        If (strfldCustomerCity Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = strfldCustomerCity
        End If
        If (strfldCustomerState Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = strfldCustomerState
        End If
        If (strfldCustomerPostcode Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = strfldCustomerPostcode
        End If
        If (strfldCustomerTel Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = strfldCustomerTel
        End If
        If (strfldCustomerFax Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = strfldCustomerFax
        End If
        If (strfldCustomerEmail Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = strfldCustomerEmail
        End If
        If (strfldCustomerWeb Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = strfldCustomerWeb
        End If
        If (strfldCustomerABN Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = strfldCustomerABN
        End If
        If (strfldCustomerContact1 Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = strfldCustomerContact1
        End If
        If (strfldCustomerContact2 Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = strfldCustomerContact2
        End If
        ' Is Nothing is true for a Nullable(Of Boolean) that has no value, which gives a NULL bit.
        ' Otherwise the boxed Boolean is sent, with True stored as 1 and False as 0.
        If (blnfldCustomerActive Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = blnfldCustomerActive
        End If
        ' BigInt matches Long exactly, so any Long value fits without narrowing, and a Nullable
        ' with no value becomes NULL.
        If (lngfldCustomerPoints Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = lngfldCustomerPoints
        End If
        ' The affected row count is not checked; any failure arrives as an exception and is
        ' wrapped below. SCOPE_IDENTITY() is read in the same batch as the insert, so identity
        ' values generated by triggers are not returned. It comes back as a SQL numeric, which
        ' arrives as Decimal, and CType narrows it to Long. If no identity value was generated
        ' the result is DBNull, the conversion throws, and the caller gets the wrapped
        ' ApplicationException.
        Insert = CType(scCommand.ExecuteScalar(), Long)
      End Using

    Catch eError As System.Threading.ThreadAbortException
      'Do nothing
      Throw

    Catch eError As Exception
      ' Reached for every failure except a thread abort, which the earlier Catch rethrows
      ' untouched because it is listed first. The text reads, for example, clsDbCUSTOMER.Insert:
      ' Error inserting record to table "CUSTOMER": followed by the server's message. The original
      ' exception is kept as InnerException, so callers can still inspect SqlException details.
      Throw New ApplicationException( _
        "clsDbCUSTOMER.Insert: Error inserting record to " & _
        "table ""CUSTOMER"": " & eError.Message, eError)

    End Try

  End Function

  ''' <summary>
  ''' Same binding as the Function overload, except that the caller supplies the key value and
  ''' nothing is read back. Use this overload when the key is already known. A key that already
  ''' exists, or one the column does not accept, makes the server reject the insert, and that
  ''' arrives as the wrapped ApplicationException.
  ''' </summary>
  Friend Shared Sub Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngfldCustomerID As Long, _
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
    ByVal blnfldCustomerActive As Nullable(Of Boolean), _
    ByVal lngfldCustomerPoints As Nullable(Of Long))

    ' The column list matches the Function overload with [fldCustomerID] added first, and there is
    ' no trailing SELECT, so the command returns no result set.
    Const strSQL As String = "INSERT INTO [CUSTOMER] ([fldCustomerID], " & _
      "[fldCustomerCode], [fldCustomerName], [fldCustomerAddress], " & _
      "[fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], " & _
      "[fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], " & _
      "[fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], " & _
      "[fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints]) " & _
      "VALUES (@fldCustomerID, @fldCustomerCode, @fldCustomerName, " & _
      "@fldCustomerAddress, @fldCustomerCity, @fldCustomerState, " & _
      "@fldCustomerPostcode, @fldCustomerTel, @fldCustomerFax, " & _
      "@fldCustomerEmail, @fldCustomerWeb, @fldCustomerABN, " & _
      "@fldCustomerContact1, @fldCustomerContact2, @fldCustomerActive, " & _
      "@fldCustomerPoints)"

    ' Parameter binding sits inside the Try as well as execution, so every error from building or
    ' running the command reaches the caller in the same wrapped form.
    Try
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        ' The key is a plain Long, not a Nullable, so it is always sent as a value and never as
        ' NULL.
        scCommand.Parameters.Add("@fldCustomerID", SqlDbType.BigInt).Value = lngfldCustomerID
        scCommand.Parameters.Add("@fldCustomerCode", SqlDbType.VarChar).Value = strfldCustomerCode
        ' As in the Function overload, name and code get no Nothing check, so Nothing here fails
        ' the command rather than storing NULL.
        scCommand.Parameters.Add("@fldCustomerName", SqlDbType.VarChar).Value = strfldCustomerName
        If (strfldCustomerAddress Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = strfldCustomerAddress
        End If
        If (strfldCustomerCity Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = strfldCustomerCity
        End If
        If (strfldCustomerState Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = strfldCustomerState
        End If
        If (strfldCustomerPostcode Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = strfldCustomerPostcode
        End If
        If (strfldCustomerTel Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = strfldCustomerTel
        End If
        If (strfldCustomerFax Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = strfldCustomerFax
        End If
        If (strfldCustomerEmail Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = strfldCustomerEmail
        End If
        If (strfldCustomerWeb Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = strfldCustomerWeb
        End If
        If (strfldCustomerABN Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = strfldCustomerABN
        End If
        If (strfldCustomerContact1 Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = strfldCustomerContact1
        End If
        If (strfldCustomerContact2 Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = strfldCustomerContact2
        End If
        ' A Nullable(Of Boolean) with no value becomes DBNull. Passing False stores 0, which is a
        ' different value from NULL.
        If (blnfldCustomerActive Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = blnfldCustomerActive
        End If
        If (lngfldCustomerPoints Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = lngfldCustomerPoints
        End If
        ' The affected-row count is discarded, so success means only that the server raised no
        ' error.
        scCommand.ExecuteNonQuery()
      End Using

    Catch eError As System.Threading.ThreadAbortException
      'Do nothing
      Throw

    Catch eError As Exception
      ' The message is identical to the one in the Function overload, so the text alone does not
      ' tell which Insert overload failed. The stack trace and InnerException do.
      Throw New ApplicationException( _
        "clsDbCUSTOMER.Insert: Error inserting record to " & _
        "table ""CUSTOMER"": " & eError.Message, eError)

    End Try

  End Sub

  ''' <summary>
  ''' Updates record in table "CUSTOMER"
  ''' </summary>
  ''' <param name="lngfldCustomerID">Required.</param>
  ''' <param name="strfldCustomerCode">Required.</param>
  ''' <param name="strfldCustomerName">Required.</param>
  ''' <param name="strfldCustomerAddress">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerCity">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerState">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerPostcode">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerTel">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerFax">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerEmail">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerWeb">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerABN">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerContact1">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerContact2">Optional. The value can be null.</param>
  ''' <param name="blnfldCustomerActive">Optional. The value can be null.</param>
  ''' <param name="lngfldCustomerPoints">Optional. The value can be null.</param>
  Friend Shared Sub Update( _
    ByVal lngfldCustomerID As Long, _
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
    ByVal blnfldCustomerActive As Nullable(Of Boolean), _
    ByVal lngfldCustomerPoints As Nullable(Of Long))

    ' Every non-key column is overwritten, so a Nothing passed for an optional field clears that
    ' column to NULL instead of leaving it unchanged. Callers that change one field must pass the
    ' current values of all the others, or use the ParamArray overload. A key that matches no row
    ' updates nothing and raises no error.
    Const strSQL As String = "UPDATE [CUSTOMER] SET " & _
      "[fldCustomerCode] = @fldCustomerCode, " & _
      "[fldCustomerName] = @fldCustomerName, " & _
      "[fldCustomerAddress] = @fldCustomerAddress, " & _
      "[fldCustomerCity] = @fldCustomerCity, " & _
      "[fldCustomerState] = @fldCustomerState, " & _
      "[fldCustomerPostcode] = @fldCustomerPostcode, " & _
      "[fldCustomerTel] = @fldCustomerTel, " & _
      "[fldCustomerFax] = @fldCustomerFax, " & _
      "[fldCustomerEmail] = @fldCustomerEmail, " & _
      "[fldCustomerWeb] = @fldCustomerWeb, " & _
      "[fldCustomerABN] = @fldCustomerABN, " & _
      "[fldCustomerContact1] = @fldCustomerContact1, " & _
      "[fldCustomerContact2] = @fldCustomerContact2, " & _
      "[fldCustomerActive] = @fldCustomerActive, " & _
      "[fldCustomerPoints] = @fldCustomerPoints " & _
      "WHERE [fldCustomerID] = @fldCustomerID"

    ' Opening the connection happens inside the Try, so a bad connection string or an unreachable
    ' server is reported with the same Update message as a failed statement.
    Try
      ' The method owns this connection, takes no transaction from the caller, and runs on a
      ' connection separate from any the caller holds. As a result, it cannot see or join a
      ' SqlTransaction the caller has open elsewhere.
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()

        ' No transaction is passed, so the statement commits on its own as soon as ExecuteNonQuery
        ' returns, unless the connection was enlisted in an ambient transaction when it opened.
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' The parameters are named, so the order in which they are added does not have to follow
          ' the order of the columns in the SET clause.
          scCommand.Parameters.Add("@fldCustomerID", SqlDbType.BigInt).Value = lngfldCustomerID
          scCommand.Parameters.Add("@fldCustomerCode", SqlDbType.VarChar).Value = strfldCustomerCode
          scCommand.Parameters.Add("@fldCustomerName", SqlDbType.VarChar).Value = strfldCustomerName
          ' Each optional string follows the same rule as in Insert: Nothing becomes NULL, and any
          ' other value, including "", is written as given.
          If (strfldCustomerAddress Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = strfldCustomerAddress
          End If
          If (strfldCustomerCity Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = strfldCustomerCity
          End If
          If (strfldCustomerState Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = strfldCustomerState
          End If
          If (strfldCustomerPostcode Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = strfldCustomerPostcode
          End If
          If (strfldCustomerTel Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = strfldCustomerTel
          End If
          If (strfldCustomerFax Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = strfldCustomerFax
          End If
          If (strfldCustomerEmail Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = strfldCustomerEmail
          End If
          If (strfldCustomerWeb Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = strfldCustomerWeb
          End If
          If (strfldCustomerABN Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = strfldCustomerABN
          End If
          If (strfldCustomerContact1 Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = strfldCustomerContact1
          End If
          If (strfldCustomerContact2 Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = strfldCustomerContact2
          End If
          ' As in Insert, a Nullable with no value is stored as NULL, not as False, so a caller
          ' that wants "inactive" must pass False explicitly.
          If (blnfldCustomerActive Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = blnfldCustomerActive
          End If
          If (lngfldCustomerPoints Is Nothing) Then
            scCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = System.DBNull.Value
          Else
            scCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = lngfldCustomerPoints
          End If
          ' The row count is ignored, so callers cannot tell from this method whether the key
          ' existed. Only a server error signals failure.
          scCommand.ExecuteNonQuery()
        End Using

        ' Closing here returns the connection before the Using ends. If an exception is thrown
        ' earlier, disposal at End Using still releases the connection.
        scConnection.Close()
      End Using

    Catch eError As System.Threading.ThreadAbortException
      'Do nothing
      Throw

    Catch eError As Exception
      ' Errors from opening the connection, binding and executing all end up here with the same
      ' prefix, and the original exception is carried as InnerException.
      Throw New ApplicationException( _
        "clsDbCUSTOMER.Update: Error updating record in " & _
        "table ""CUSTOMER"": " & eError.Message, eError)

    End Try

  End Sub

  ''' <summary>
  ''' Updates record in table "CUSTOMER"
  ''' </summary>
  ''' <param name="lngfldCustomerID">Required.</param>
  Friend Shared Sub Update( _
    ByVal lngfldCustomerID As Long, _
    ByVal ParamArray aspParams() As SqlParameter)

    ' The statement text depends on which parameters are passed, so it is assembled at run time
    ' instead of held in a constant.
    Dim strSQL As String
    ' Collects one fragment per supplied parameter, such as [fldCustomerName] = @fldCustomerName,
    ' and these are joined into the SET clause later.
    Dim aslstParamList As New List(Of String)

    ' The name check throws inside this Try, so its ApplicationException is caught by the general
    ' Catch below and wrapped a second time. The caller then sees the Update prefix followed by
    ' the "missing leading '@'" text.
    Try
      'Build the parameter list for the UPDATE statement
      For Each spThisParam As SqlParameter In aspParams
        ' The column name is derived by stripping the '@', so a name without one would produce a
        ' fragment that refers to a parameter that does not exist. The loop stops at the first
        ' such name, before any connection is opened.
        If Not (spThisParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spThisParam.ParameterName)
        End If
        ' The parameter name doubles as the column name. For example, a parameter
        ' @fldCustomerPoints yields [fldCustomerPoints] = @fldCustomerPoints. TrimStart removes
        ' every leading '@', not just one.
        aslstParamList.Add("[" & _
          spThisParam.ParameterName.TrimStart(New Char() {"@"c}) & _
          "] = " & spThisParam.ParameterName)
      Next

      ' For two parameters, @fldCustomerName and @fldCustomerActive, the text becomes UPDATE
      ' [CUSTOMER] SET [fldCustomerName] = @fldCustomerName, [fldCustomerActive] =
      ' @fldCustomerActive WHERE [fldCustomerID] = @fldCustomerID. An empty array leaves nothing
      ' after SET, so the server rejects the statement and that arrives wrapped.
      strSQL = "UPDATE [CUSTOMER] SET " & _
        String.Join(", ", aslstParamList.ToArray()) & _
        " WHERE [fldCustomerID] = @fldCustomerID"

      ' Like the full-row overload, this opens a connection it owns, so the change commits
      ' independently of any transaction the caller holds on another connection.
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' The key parameter is added here, so callers pass only the columns to change. Columns
          ' not named in aspParams keep their stored values.
          scCommand.Parameters.Add("@fldCustomerID", SqlDbType.BigInt).Value = lngfldCustomerID
          ' The caller's SqlParameter objects are added as they are, with whatever type, size and
          ' value the caller set. A Nothing value is not converted here, so the caller must set
          ' DBNull.Value to store NULL. SqlClient refuses a parameter that already belongs to
          ' another command's collection, so the same objects cannot be reused for a second call.
          scCommand.Parameters.AddRange(aspParams)
          ' As with the full-row overload, a key with no matching row changes nothing, and the row
          ' count is not checked.
          scCommand.ExecuteNonQuery()
        End Using

        ' Closing early is harmless, and disposal at End Using still returns the connection if
        ' anything above throws.
        scConnection.Close()
      End Using

    Catch eError As System.Threading.ThreadAbortException
      'Do nothing
      Throw

    Catch eError As Exception
      ' The same prefix is used as in the full-row Update, so the exception type alone does not
      ' show which overload failed. The inner exception holds the server or SqlClient error.
      Throw New ApplicationException( _
        "clsDbCUSTOMER.Update: Error updating record in " & _
        "table ""CUSTOMER"": " & eError.Message, eError)

    End Try

  End Sub

  ''' <summary>
  ''' Updates record in table "CUSTOMER"
  ''' </summary>
  ''' <param name="scConnection">Required. SqlConnection object.</param>
  ''' <param name="lngfldCustomerID">Required.</param>
  ''' <param name="strfldCustomerCode">Required.</param>
  ''' <param name="strfldCustomerName">Required.</param>
  ''' <param name="strfldCustomerAddress">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerCity">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerState">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerPostcode">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerTel">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerFax">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerEmail">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerWeb">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerABN">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerContact1">Optional. The value can be null.</param>
  ''' <param name="strfldCustomerContact2">Optional. The value can be null.</param>
  ''' <param name="blnfldCustomerActive">Optional. The value can be null.</param>
  ''' <param name="lngfldCustomerPoints">Optional. The value can be null.</param>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal lngfldCustomerID As Long, _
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
    ByVal blnfldCustomerActive As Nullable(Of Boolean), _
    ByVal lngfldCustomerPoints As Nullable(Of Long))

    ' Identical statement to the overload that opens its own connection, so the same rule holds:
    ' every optional field is overwritten, and Nothing clears it to NULL.
    Const strSQL As String = "UPDATE [CUSTOMER] SET " & _
      "[fldCustomerCode] = @fldCustomerCode, " & _
      "[fldCustomerName] = @fldCustomerName, " & _
      "[fldCustomerAddress] = @fldCustomerAddress, " & _
      "[fldCustomerCity] = @fldCustomerCity, " & _
      "[fldCustomerState] = @fldCustomerState, " & _
      "[fldCustomerPostcode] = @fldCustomerPostcode, " & _
      "[fldCustomerTel] = @fldCustomerTel, " & _
      "[fldCustomerFax] = @fldCustomerFax, " & _
      "[fldCustomerEmail] = @fldCustomerEmail, " & _
      "[fldCustomerWeb] = @fldCustomerWeb, " & _
      "[fldCustomerABN] = @fldCustomerABN, " & _
      "[fldCustomerContact1] = @fldCustomerContact1, " & _
      "[fldCustomerContact2] = @fldCustomerContact2, " & _
      "[fldCustomerActive] = @fldCustomerActive, " & _
      "[fldCustomerPoints] = @fldCustomerPoints " & _
      "WHERE [fldCustomerID] = @fldCustomerID"

    ' Unlike the connection-owning overloads, nothing here opens or closes the connection. The
    ' caller must pass it already open and keeps responsibility for closing it.
    Try
      ' No transaction is attached to this command. On a connection with a pending local
      ' transaction, SqlClient refuses to execute it, and that failure is wrapped below. To update
      ' inside a transaction, the caller needs a different route than this overload.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        ' The key is bound first. The remaining parameters are named, so their order does not
        ' matter to the server.
        scCommand.Parameters.Add("@fldCustomerID", SqlDbType.BigInt).Value = lngfldCustomerID
        ' Code and name receive no Nothing check here either, so Nothing fails the command instead
        ' of writing NULL.
        scCommand.Parameters.Add("@fldCustomerCode", SqlDbType.VarChar).Value = strfldCustomerCode
        scCommand.Parameters.Add("@fldCustomerName", SqlDbType.VarChar).Value = strfldCustomerName
        If (strfldCustomerAddress Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerAddress", SqlDbType.VarChar).Value = strfldCustomerAddress
        End If
        If (strfldCustomerCity Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerCity", SqlDbType.VarChar).Value = strfldCustomerCity
        End If
        If (strfldCustomerState Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerState", SqlDbType.VarChar).Value = strfldCustomerState
        End If
        If (strfldCustomerPostcode Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerPostcode", SqlDbType.VarChar).Value = strfldCustomerPostcode
        End If
        If (strfldCustomerTel Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerTel", SqlDbType.VarChar).Value = strfldCustomerTel
        End If
        If (strfldCustomerFax Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerFax", SqlDbType.VarChar).Value = strfldCustomerFax
        End If
        If (strfldCustomerEmail Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerEmail", SqlDbType.VarChar).Value = strfldCustomerEmail
        End If
        If (strfldCustomerWeb Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerWeb", SqlDbType.VarChar).Value = strfldCustomerWeb
        End If
        If (strfldCustomerABN Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerABN", SqlDbType.VarChar).Value = strfldCustomerABN
        End If
        If (strfldCustomerContact1 Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerContact1", SqlDbType.VarChar).Value = strfldCustomerContact1
        End If
        If (strfldCustomerContact2 Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerContact2", SqlDbType.VarChar).Value = strfldCustomerContact2
        End If
        ' A Nullable(Of Boolean) with no value becomes NULL, which differs from False, so the two
        ' cannot be used interchangeably by callers.
        If (blnfldCustomerActive Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerActive", SqlDbType.Bit).Value = blnfldCustomerActive
        End If
        If (lngfldCustomerPoints Is Nothing) Then
          scCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          scCommand.Parameters.Add("@fldCustomerPoints", SqlDbType.BigInt).Value = lngfldCustomerPoints
        End If
        ' The row count is not returned, and on success the connection is left open for the
        ' caller's next command.
        scCommand.ExecuteNonQuery()
      End Using

    Catch eError As System.Threading.ThreadAbortException
      'Do nothing
      Throw

    Catch eError As Exception
      ' Errors carry the same Update prefix as the other overloads, with the original exception
      ' kept as InnerException.
      Throw New ApplicationException( _
        "clsDbCUSTOMER.Update: Error updating record in " & _
        "table ""CUSTOMER"": " & eError.Message, eError)

    End Try

  End Sub

  ''' <summary>
  ''' Updates record in table "CUSTOMER"
  ''' </summary>
  ''' <param name="scConnection">Required. SqlConnection object.</param>
  ''' <param name="lngfldCustomerID">Required.</param>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal lngfldCustomerID As Long, _
    ByVal ParamArray aspParams() As SqlParameter)

    ' The statement is built from the parameter names at run time, exactly as in the ParamArray
    ' overload that opens its own connection.
    Dim strSQL As String
    ' Holds one "[column] = @column" fragment for each supplied parameter, in the order the caller
    ' passed them.
    Dim aslstParamList As New List(Of String)

    ' Validation and execution share this Try, so a badly named parameter is reported wrapped
    ' under the Update prefix, the same way as a server error.
    Try
      'Build the parameter list for the UPDATE statement
      For Each spThisParam As SqlParameter In aspParams
        ' Names must start with '@' because the text after it becomes the column name. The first
        ' name that fails stops the loop, and no command is run.
        If Not (spThisParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & _
            spThisParam.ParameterName)
        End If
        ' For example, @fldCustomerEmail contributes [fldCustomerEmail] = @fldCustomerEmail. A
        ' column therefore can only be updated if the parameter is named exactly after it.
        aslstParamList.Add("[" & _
          spThisParam.ParameterName.TrimStart(New Char() {"@"c}) & _
          "] = " & spThisParam.ParameterName)
      Next

      ' With a single parameter @fldCustomerPoints the text is UPDATE [CUSTOMER] SET
      ' [fldCustomerPoints] = @fldCustomerPoints WHERE [fldCustomerID] = @fldCustomerID. With
      ' none, the SET clause is empty and the server rejects it.
      strSQL = "UPDATE [CUSTOMER] SET " & _
        String.Join(", ", aslstParamList.ToArray()) & _
        " WHERE [fldCustomerID] = @fldCustomerID"

      ' The caller's connection must already be open, and no transaction is attached. A connection
      ' with a pending local transaction therefore makes SqlClient refuse the command.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        ' The key parameter is supplied here so it never needs to appear in aspParams, and it
        ' always filters the update to a single key.
        scCommand.Parameters.Add("@fldCustomerID", SqlDbType.BigInt).Value = lngfldCustomerID
        ' Parameters go in unchanged, so their values must already be DBNull.Value where NULL is
        ' meant. A SqlParameter still held by another command's collection makes SqlClient throw,
        ' and that arrives wrapped.
        scCommand.Parameters.AddRange(aspParams)
        ' Success means only that no error was raised. A key that matches no row leaves the table
        ' unchanged and is not reported.
        scCommand.ExecuteNonQuery()
      End Using

    Catch eError As System.Threading.ThreadAbortException
      'Do nothing
      Throw

    Catch eError As Exception
      ' Wrapped under the same message as every other Update overload. The caller's connection
      ' stays open after a failure, and closing it is left to the caller.
      Throw New ApplicationException( _
        "clsDbCUSTOMER.Update: Error updating record in " & _
        "table ""CUSTOMER"": " & eError.Message, eError)

    End Try

  End Sub

End Class
