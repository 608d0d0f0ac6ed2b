' Reads rows of the TRANSACTION table into the typed table clsDtTRANSACTION or the typed dataset
' clsDsTRANSACTION, using a SqlConnection the caller supplies. Each query method builds the same
' column list. It can then add a WHERE clause on a single transaction id, or one built from
' caller-supplied SqlParameters, and the Sort variants add an ORDER BY that SafeOrderBy checks
' first. Filter values reach the server only as command parameters, while column names and sort
' text are joined into the SQL string. Errors other than thread aborts come back as
' ApplicationException, with the original exception kept as the inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSACTION

    ''' <summary>
    ''' Checks a caller-supplied sort expression before it is joined as text after ORDER BY, and
    ''' returns it unchanged when it passes. It throws ApplicationException on the first rule that
    ''' fails. The first loop limits the characters, and the second checks the shape of each
    ''' comma-separated item.
    ''' </summary>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
        ' Nothing is returned at once without any check, so the caller's ORDER BY is followed by
        ' no text at all.
        If strOrderBy Is Nothing Then Return strOrderBy
        ' First pass: a single character outside the allowed set rejects the whole expression,
        ' before any splitting is done.
        For Each chOrder As Char In strOrderBy
            ' Allowed characters are letters and digits (Char.IsLetterOrDigit, so non-ASCII
            ' letters count), plus space, underscore, comma, period and the square brackets.
            ' Quotes, semicolons, dashes, parentheses and tabs all fail here. For example,
            ' "fldBatchID; x" stops at ';'.
            If Not (Char.IsLetterOrDigit(chOrder) OrElse " _,.[]".IndexOf(chOrder) >= 0) Then
                ' The Sort methods call this inside their own Try blocks, so this exception
                ' reaches their callers wrapped in a second ApplicationException whose message
                ' starts with the method prefix.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next
        ' Second pass: each comma-separated item is checked on its own. For example,
        ' "[fldTransactionDateTime] DESC, fldBatchID" gives the two items
        ' "[fldTransactionDateTime] DESC" and " fldBatchID".
        For Each strItem As String In strOrderBy.Split(","c)
            ' Each item is one column name, optionally followed by ASC or DESC. A name part that
            ' uses brackets must start with '[' and end with ']', with no other bracket inside.
            Dim astrWords() As String = strItem.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' An item is valid with zero or one word, or with exactly two words when the second is
            ' ASC or DESC in any letter case. "fldBatchID desc" passes, while "fldBatchID DESC x"
            ' (three words) and "fldBatchID UP" fail.
            Dim blnValid As Boolean = astrWords.Length <= 1 OrElse (astrWords.Length = 2 AndAlso _
                (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                 String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)))
            ' The zero-word case occurs for an empty strOrderBy, which splits into one empty item.
            ' That item skips the name check and passes.
            If blnValid AndAlso astrWords.Length > 0 Then
                ' The name is split on '.' so that each part of a qualified name such as
                ' "t.[fldBatchID]" is checked separately.
                For Each strPart As String In astrWords(0).Split("."c)
                    ' A part that contains no bracket passes. One that does must be at least two
                    ' characters long, start with '[', end with ']', and have no bracket among the
                    ' Length-2 inner characters. "[fldLot]" passes. "[a]]" fails because the inner
                    ' range "a]" holds a ']', and "a[b]" fails because it does not start with '['.
                    If strPart.IndexOfAny("[]".ToCharArray()) >= 0 AndAlso _
                        Not (strPart.Length >= 2 AndAlso strPart.StartsWith("[") AndAlso strPart.EndsWith("]") AndAlso _
                             strPart.IndexOfAny("[]".ToCharArray(), 1, strPart.Length - 2) < 0) Then
                        ' A bad part only clears the flag, and the loop keeps going. The throw
                        ' happens once, after all parts of the item have been checked.
                        blnValid = False
                    End If
                Next
            End If
            If Not blnValid Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next
        ' The text is returned exactly as given; nothing is trimmed, quoted or rewritten.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Returns a new clsDtTRANSACTION filled with the rows matching every supplied parameter.
    ''' String values are matched with LIKE and other values with =. The conditions are joined with
    ''' AND, and with no parameters all rows come back.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
                ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDtTRANSACTION

        ' Building the SQL is inside the Try, so the '@' check below is also reported through the
        ' wrapping handler at the end.
        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)
            Dim spWhere As SqlParameter

            ' Same column list and table as every other query method in this class. A column added
            ' or removed here must be changed in each copy, so that all methods fill the typed
            ' table or dataset with the same shape.
            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]"

            ' Each parameter name, minus its '@', is used as the column to filter on. For example,
            ' @fldProductCode = "AB%" and @fldBatchID = 7 give " WHERE [fldProductCode] LIKE
            ' @fldProductCode AND [fldBatchID] = @fldBatchID".
            For Each spWhere In aspParams
                ' The name after '@' becomes the column name, and the full name is used as the
                ' placeholder. A name without '@' stops the call before any SQL is sent.
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                End If
                ' Only values whose runtime type is String get LIKE, so the caller puts any % or _
                ' wildcards in the value itself. A string without wildcards matches like =, apart
                ' from LIKE's treatment of trailing spaces.
                If TypeOf spWhere.Value Is String Then
                    ' Trim removes '@' from both ends of the name, not only the first one. The
                    ' result is wrapped in brackets as a column identifier.
                    lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spWhere.ParameterName)
                Else
                    ' Numbers, dates, booleans, Nothing and DBNull all take this branch. With SQL
                    ' Server's default ANSI_NULLS setting, "= NULL" matches no rows.
                    lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] = " & spWhere.ParameterName)
                End If
            Next
            ' An empty ParamArray leaves lstWheres empty, so no WHERE is added and the whole table
            ' is read.
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            ' Both the command and the adapter are disposed on leaving the Using blocks, whether
            ' Fill succeeds or throws. The connection itself is not disposed here; it stays owned
            ' by the caller.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' A SqlParameter can belong to only one SqlParameterCollection at a time. Callers
                ' therefore pass parameter objects that are not already attached to another
                ' command.
                scCommand.Parameters.AddRange(aspParams)
                ' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards,
                ' but leaves an already open connection open. Callers can therefore pass either
                ' state.
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' The table is created just before Fill, so if the query throws, the method
                    ' throws too and no partly filled table is returned.
                    GetDataTableLike = New clsDtTRANSACTION()
                    daAdapter.Fill(GetDataTableLike)
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            ' Listed before the general Catch, because VB tries Catch clauses in order. A thread
            ' abort therefore passes through unwrapped instead of becoming an
            ' ApplicationException.
            Throw
        Catch excpt As Exception
            ' Every other failure, including the '@' check and driver errors, becomes an
            ' ApplicationException. Its message keeps the original message and the original
            ' exception is the inner exception.
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataTable: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Same filtering as GetDataTableLike (LIKE for strings, = otherwise, joined with AND),
    ''' followed by an ORDER BY taken from strOrderBy after SafeOrderBy accepts it.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDtTRANSACTION

        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)
            Dim spWhere As SqlParameter

            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]"

            ' The name of each parameter becomes the filter column, and its value's type chooses
            ' LIKE or =.
            For Each spWhere In aspParams
                ' A name without '@' throws here, before the ORDER BY text is even checked.
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                End If
                ' As in GetDataTableLike, a String value uses LIKE and any wildcards must already
                ' be in the value.
                If TypeOf spWhere.Value Is String Then
                    lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spWhere.ParameterName)
                Else
                    lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] = " & spWhere.ParameterName)
                End If
            Next
            ' With no parameters the SQL goes straight from FROM to ORDER BY, so all rows come
            ' back sorted.
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If
            ' ORDER BY has to follow WHERE in the SQL, so it is appended last. SafeOrderBy runs
            ' before any command exists, so a rejected sort string never reaches the server.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's parameter objects are attached to this command, and each one
                ' carries the value for its matching placeholder in the WHERE clause.
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableLikeSort = New clsDtTRANSACTION()
                    ' Rows arrive in the order given by the ORDER BY clause.
                    daAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataTable: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Returns a new clsDtTRANSACTION holding the rows whose fldTransactionID equals the given
    ''' value. The table is empty when no row has that id.
    ''' </summary>
    Friend Shared Function GetDataTable( _
                ByVal scConnection As SqlConnection, _
                ByVal lngfldTransactionID As Long) _
                As clsDtTRANSACTION

        Try
            Dim strSQL As String

            ' The only filter is the fixed id placeholder, so no caller text becomes part of this
            ' SQL.
            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]" _
                & " WHERE [fldTransactionID] = @fldTransactionID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the .NET type, so a Long is sent as
                ' bigint.
                scCommand.Parameters.AddWithValue( _
                    "@fldTransactionID", _
                    lngfldTransactionID)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtTRANSACTION()
                    ' Fill appends the rows to the new typed table. Zero rows is a normal result,
                    ' not an error.
                    daAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataTable: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Same id lookup as GetDataTable, with a sort expression checked by SafeOrderBy added after
    ''' the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlConnection, _
                ByVal lngfldTransactionID As Long) _
                As clsDtTRANSACTION

        Try
            Dim strSQL As String

            ' SafeOrderBy is evaluated while this string is being built, inside the Try, so a
            ' rejected expression is wrapped by the handler below.
            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]" _
                & " WHERE [fldTransactionID] = @fldTransactionID" _
                & " ORDER BY " & SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The placeholder name must match @fldTransactionID in the SQL above exactly.
                scCommand.Parameters.AddWithValue( _
                    "@fldTransactionID", _
                    lngfldTransactionID)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtTRANSACTION()
                    ' The typed table is filled in the sorted order.
                    daAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataTable: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Reads every row of TRANSACTION into a new clsDsTRANSACTION. A call with only a connection
    ''' binds to this overload instead of the ParamArray one, because VB prefers a candidate that
    ''' needs no ParamArray expansion.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsTRANSACTION
        Try
            Dim strSQL As String

            ' This SQL has no WHERE clause, so the result grows with the size of the table.
            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]"

            ' There are no parameters to add; the command text is the entire query.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsTRANSACTION()
                    ' Rows go into the dataset table named TRANSACTION, and Fill creates a table
                    ' with that name if the dataset has none.
                    daAdapter.Fill(GetDataSet, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            ' The message prefix here names GetDataSet, and the inner exception keeps the original
            ' error.
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataSet: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows of TRANSACTION in a new clsDsTRANSACTION, sorted by the expression after
    ''' SafeOrderBy checks it.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlConnection) _
                As clsDsTRANSACTION

        Try
            Dim strSQL As String

            ' ORDER BY follows FROM directly because this query has no filter.
            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]" _
                & " ORDER BY " & SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsTRANSACTION()
                    ' The sorted rows are loaded into the dataset's TRANSACTION table.
                    daAdapter.Fill(GetDataSetSort, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataSet: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try
    End Function

    ''' <summary>
    ''' Filters on the supplied parameters using = only, whatever their value type, and joins the
    ''' conditions with AND. A string value such as "AB%" is therefore compared literally, and the %
    ''' is not a wildcard here, unlike in GetDataSetLike.
    ''' </summary>
    Friend Shared Function GetDataSet( _
                ByVal scConnection As SqlConnection, _
                ByVal ParamArray aspParams() As SqlParameter) _
                As clsDsTRANSACTION

        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)
            Dim spWhere As SqlParameter

            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]"

            ' Each parameter becomes one "[column] = @name" condition, in the order given.
            For Each spWhere In aspParams
                ' The leading '@' is required because the text after it is used as the column
                ' name.
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                End If
                ' For example, @fldGradeCode = "A" gives "[fldGradeCode] = @fldGradeCode", even
                ' though the value is a string.
                lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] = " & spWhere.ParameterName)
            Next
            ' With no parameters this overload returns the whole table, like the connection-only
            ' GetDataSet.
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The same parameter objects that named the columns also supply the values, so the
                ' names in the SQL and in the collection match exactly.
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsTRANSACTION()
                    daAdapter.Fill(GetDataSet, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataSet: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Equality-only filtering as in the ParamArray GetDataSet, with the rows sorted by an ORDER BY
    ''' expression checked by SafeOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlConnection, _
                ByVal ParamArray aspParams() As SqlParameter) _
                As clsDsTRANSACTION

        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)
            Dim spWhere As SqlParameter

            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]"

            ' Every condition uses =; nothing in this method produces LIKE.
            For Each spWhere In aspParams
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                End If
                ' The '@' characters are trimmed from the name to form the bracketed column, and
                ' the untrimmed name stays as the placeholder.
                lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] = " & spWhere.ParameterName)
            Next
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If
            ' Appended after any WHERE clause. A sort string that SafeOrderBy rejects is wrapped
            ' by the handler below with the GetDataSet prefix.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsTRANSACTION()
                    ' Sorted and filtered rows go into the TRANSACTION table of the new dataset.
                    daAdapter.Fill(GetDataSetSort, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataSet: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Dataset form of GetDataTableLike: String values are matched with LIKE, all others with =,
    ''' and all conditions are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
                ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsTRANSACTION

        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)
            Dim spWhere As SqlParameter

            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]"

            ' The parameter names give the filter columns, and their values decide between LIKE
            ' and =.
            For Each spWhere In aspParams
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                End If
                ' A String value such as "12%" on @fldTransactionLot matches every lot beginning
                ' with 12. Without a wildcard it matches like equality.
                If TypeOf spWhere.Value Is String Then
                    lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spWhere.ParameterName)
                Else
                    ' Non-string values, including DBNull, are compared with =.
                    lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] = " & spWhere.ParameterName)
                End If
            Next
            ' No parameters means no WHERE clause, and every row is read.
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's parameter objects are attached here and become owned by this
                ' command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLike = New clsDsTRANSACTION()
                    ' Rows are loaded into the dataset table named TRANSACTION.
                    daAdapter.Fill(GetDataSetLike, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataSet: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Combines GetDataSetLike's filtering (LIKE for strings, = otherwise) with an ORDER BY checked
    ''' by SafeOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsTRANSACTION

        Try
            Dim strSQL As String
            Dim lstWheres As New List(Of String)
            Dim spWhere As SqlParameter

            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]"

            ' As in the other Like methods, each parameter's name gives the column and its value
            ' type gives the operator.
            For Each spWhere In aspParams
                If Not spWhere.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                End If
                ' Only a runtime String value selects LIKE; the parameter's declared SqlDbType is
                ' not looked at.
                If TypeOf spWhere.Value Is String Then
                    lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spWhere.ParameterName)
                Else
                    lstWheres.Add("[" & spWhere.ParameterName.Trim(New Char() {"@"c}) & "] = " & spWhere.ParameterName)
                End If
            Next
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If
            ' The sort text goes after the WHERE clause, and it is checked before the command is
            ' created.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLikeSort = New clsDsTRANSACTION()
                    ' The filtered rows are loaded in sorted order.
                    daAdapter.Fill(GetDataSetLikeSort, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataSet: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Returns a new clsDsTRANSACTION with the rows whose fldTransactionID equals the given value.
    ''' A Long argument binds here, not to the ParamArray overload, since a Long is not a
    ''' SqlParameter.
    ''' </summary>
    Friend Shared Function GetDataSet( _
                ByVal scConnection As SqlConnection, _
                ByVal lngfldTransactionID As Long) _
                As clsDsTRANSACTION
        Try
            Dim strSQL As String

            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]" _
                & " WHERE [fldTransactionID] = @fldTransactionID"

            ' The id goes to the server as a parameter value, so no id text becomes part of the
            ' SQL string.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The Long value is sent as a bigint parameter whose name matches the placeholder.
                scCommand.Parameters.AddWithValue( _
                    "@fldTransactionID", _
                    lngfldTransactionID)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsTRANSACTION()
                    ' The TRANSACTION table of the dataset is empty when no row has that id.
                    daAdapter.Fill(GetDataSet, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataSet: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Id lookup as in the Long GetDataSet overload, with the rows sorted by the expression that
    ''' SafeOrderBy accepts.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlConnection, _
                ByVal lngfldTransactionID As Long) _
                As clsDsTRANSACTION

        Try
            Dim strSQL As String

            ' The ORDER BY text is checked while this string is being concatenated, before any
            ' command or connection is used.
            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]" _
                & " WHERE [fldTransactionID] = @fldTransactionID" _
                & " ORDER BY " & SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue( _
                    "@fldTransactionID", _
                    lngfldTransactionID)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsTRANSACTION()
                    ' Sorted rows are loaded into the TRANSACTION table of the new dataset.
                    daAdapter.Fill(GetDataSetSort, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetDataSet: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

    ''' <summary>
    ''' Returns the rows whose fldTransactionID equals the given value, inside a new
    ''' clsDsTRANSACTION. This is the same query as the Long GetDataSet overload, and only the
    ''' method prefix in its error message differs.
    ''' </summary>
    Friend Shared Function GetRecord( _
                ByVal scConnection As SqlConnection, _
                ByVal lngfldTransactionID As Long) _
                As clsDsTRANSACTION
        Try
            Dim strSQL As String

            strSQL = "SELECT [fldTransactionID]" _
                & ", [fldProductCode]" _
                & ", [fldGradeCode]" _
                & ", [fldTransactionFresh]" _
                & ", [fldPackageCode]" _
                & ", [fldTransactionDateTime]" _
                & ", [fldTransactionExpiryOffset]" _
                & ", [fldTransactionExpiryDate]" _
                & ", [fldTransactionPieces]" _
                & ", [fldTransactionNetWeight]" _
                & ", [fldTransactionExport]" _
                & ", [fldOperatorCode]" _
                & ", [fldTransactionCarton]" _
                & ", [fldProductEAN]" _
                & ", [fldTransactionStateID]" _
                & ", [fldTransactionSold]" _
                & ", [fldTransactionPC]" _
                & ", [fldBatchID]" _
                & ", [fldTrasnactionMark]" _
                & ", [fldTrasnactionNote]" _
                & ", [fldTransactionSupplier]" _
                & ", [fldTransactionTareWeight]" _
                & ", [fldTransactionPrice]" _
                & ", [fldTransactionCustomer]" _
                & ", [fldExternalSerial]" _
                & ", [fldTransactionLot]" _
                & " FROM [TRANSACTION]" _
                & " WHERE [fldTransactionID] = @fldTransactionID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The id is bound as a bigint parameter to @fldTransactionID.
                scCommand.Parameters.AddWithValue( _
                    "@fldTransactionID", _
                    lngfldTransactionID)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    GetRecord = New clsDsTRANSACTION()
                    ' When no row has the id, the dataset comes back with an empty TRANSACTION
                    ' table, not with Nothing.
                    daAdapter.Fill(GetRecord, "TRANSACTION")
                End Using
            End Using

        Catch excpt As System.Threading.ThreadAbortException
            Throw
        Catch excpt As Exception
            ' The message prefix names GetRecord, so errors from this lookup can be told apart
            ' from those of GetDataSet.
            Throw New ApplicationException( _
                "clsDbTRANSACTION.GetRecord: " _
                & "Error retrieving data from table ""TRANSACTION"": " _
                & excpt.Message, excpt)
        End Try

    End Function

End Class
