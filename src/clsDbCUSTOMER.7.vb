' Builds and runs SELECT queries over the sixteen columns of the CUSTOMER table and returns the
' rows in a clsDtCUSTOMER or a clsDsCUSTOMER. Filters come in three forms: no filter, a single
' fldCustomerID, or a ParamArray of SqlParameter whose names become the column names of an
' AND-joined WHERE clause. The Like variants switch string-valued parameters from = to LIKE. The
' Sort variants pass their ORDER BY text through ValidateCustomerOrderBy before appending it.
' Every public method takes the caller's connection and transaction and turns any failure other
' than a thread abort into an ApplicationException that keeps the original as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Partial Friend NotInheritable Class clsDbCUSTOMER

    ''' <summary>
    ''' Guards the ORDER BY text, which is joined into the SQL as text rather than sent as a
    ''' parameter. Only column names, each optionally followed by ASC or DESC and separated by
    ''' commas, pass. So "[fldCustomerName], fldCustomerCode DESC" is accepted, while quotes,
    ''' semicolons, dashes, parentheses and other words are rejected.
    ''' </summary>
    Private Shared Function ValidateCustomerOrderBy(ByVal strOrderBy As String) As String
        ' The ^ and $ anchors test the whole string, so one bad word anywhere rejects it. A
        ' Nothing value is rejected here, and the caller's catch block wraps this exception again.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            ' An empty or all-blank string also fails here, because each column token needs at
            ' least one character. A bare number such as "2 DESC" passes, since digits count as
            ' \w, and SQL Server then sorts by the second selected column.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The text comes back exactly as given, with no trimming or rewriting, so whatever passed
        ' the pattern is what lands after ORDER BY.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Returns CUSTOMER rows whose columns equal the given parameter values, or every row when no
    ''' parameters are passed. The ParamArray arrives as an empty array in that case. Passing
    ''' Nothing explicitly makes the For Each fail, and that failure comes back wrapped.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtCUSTOMER
        Try
            Dim strQuery As String
            Dim aspParam As SqlParameter
            Dim strWhere As New List(Of String)

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            ' Each parameter name does double duty: it is the placeholder in the SQL and, without
            ' its '@', the column name. So a name that is not a CUSTOMER column gets past this
            ' loop and fails only when SQL Server runs the query.
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                Else
                    ' Trim strips '@' from both ends of the name, so "@fldCustomerCity" yields the
                    ' clause "[fldCustomerCity] = @fldCustomerCity".
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                ' With @fldCustomerState and @fldCustomerActive the query ends in "WHERE
                ' [fldCustomerState] = @fldCustomerState AND [fldCustomerActive] =
                ' @fldCustomerActive". Clauses keep the order of the parameters.
                strQuery &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' The same parameter objects are attached that named the clauses above, so each
                ' placeholder in the text has a matching value.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtCUSTOMER
                    ' SqlDataAdapter.Fill opens a closed connection and closes it again
                    ' afterwards, but leaves an already open one open. If the connection has a
                    ' pending local transaction, stTransaction must be that transaction or SQL
                    ' Server rejects the command.
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it does not get wrapped in the
            ' ApplicationException below.
            Throw

        Catch ex As Exception
            ' The message carries the inner message, and ex is kept as InnerException, so callers
            ' can still reach the SqlException and its details.
            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same filtering as GetDataTable, with a caller-supplied ORDER BY appended after the WHERE
    ''' clause. With no parameters the query becomes "... FROM [CUSTOMER] ORDER BY " followed by the
    ''' checked text.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtCUSTOMER
        Try
            Dim strQuery As String
            Dim aspParam As SqlParameter
            Dim strWhere As New List(Of String)

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If
            ' The ORDER BY must follow the WHERE text, which is why it is appended only after the
            ' loop. A rejected ORDER BY throws here, before any command is created or any database
            ' call is made.
            strQuery &= " ORDER BY " & ValidateCustomerOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtCUSTOMER
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Like GetDataTable, except that a parameter whose Value is a String is compared with LIKE.
    ''' Wildcards must therefore already be inside the value, for example "Smi%" for names starting
    ''' with Smi.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtCUSTOMER
        Try
            Dim strQuery As String
            Dim aspParam As SqlParameter
            Dim strWhere As New List(Of String)

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' The test looks at the runtime type of Value, not at the parameter's SqlDbType. A
                ' Boolean True for @fldCustomerActive gives "[fldCustomerActive] =
                ' @fldCustomerActive", while "Smi%" for @fldCustomerName gives "[fldCustomerName]
                ' LIKE @fldCustomerName". A Value still set to Nothing also falls to the = branch.
                If TypeOf (aspParam.Value) Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableLike = New clsDtCUSTOMER
                    sdaAdapter.Fill(GetDataTableLike)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtCUSTOMER
        Try
            Dim strQuery As String
            Dim aspParam As SqlParameter
            Dim strWhere As New List(Of String)

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                If TypeOf (aspParam.Value) Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If
            ' This is appended after the WHERE text, as in GetDataTableSort, and a rejected ORDER
            ' BY stops the method before the command is built.
            strQuery &= " ORDER BY " & ValidateCustomerOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableLikeSort = New clsDtCUSTOMER
                    sdaAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches CUSTOMER rows by fldCustomerID alone, with a fixed WHERE clause. An ID that matches
    ''' no row yields an empty table rather than Nothing or an error.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldCustomerID As Long) As clsDtCUSTOMER
        Try
            Dim strQuery As String

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER] WHERE [fldCustomerID] = @fldCustomerID"
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the .NET value, so a Long is sent as
                ' bigint.
                scCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtCUSTOMER
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same lookup by fldCustomerID, with the checked ORDER BY text added after the fixed WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldCustomerID As Long) As clsDtCUSTOMER
        Try
            Dim strQuery As String

            ' Here validation runs while the query string is still being built, inside the Try, so
            ' a rejected ORDER BY reaches the outer catch and comes back wrapped.
            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER] WHERE [fldCustomerID] = @fldCustomerID ORDER BY " & ValidateCustomerOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtCUSTOMER
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataTable: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads every CUSTOMER row, with no filter, into a new clsDsCUSTOMER.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsCUSTOMER
        Try
            Dim strQuery As String

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsCUSTOMER
                    ' The rows go into the DataTable named "CUSTOMER" inside the set. If the set
                    ' has no table by that name, Fill creates one.
                    sdaAdapter.Fill(GetDataSet, "CUSTOMER")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads every CUSTOMER row into a new clsDsCUSTOMER, sorted by the checked ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsCUSTOMER
        Try
            Dim strQuery As String

            ' With no WHERE clause, ORDER BY follows FROM [CUSTOMER] directly. "fldCustomerCode
            ' DESC" gives "... FROM [CUSTOMER] ORDER BY fldCustomerCode DESC".
            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER] ORDER BY " & ValidateCustomerOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsCUSTOMER
                    sdaAdapter.Fill(GetDataSetSort, "CUSTOMER")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The set-returning counterpart of the ParamArray GetDataTable. It builds the same equality
    ''' clauses but fills the "CUSTOMER" table of a clsDsCUSTOMER.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsCUSTOMER
        Try
            Dim strQuery As String
            Dim aspParam As SqlParameter
            Dim strWhere As New List(Of String)

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                Else
                    ' As in the other builders, "@fldCustomerCode" yields "[fldCustomerCode] =
                    ' @fldCustomerCode", so names must match CUSTOMER columns.
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsCUSTOMER
                    sdaAdapter.Fill(GetDataSet, "CUSTOMER")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Set-returning version of the filtered sort. It builds the equality clauses, then appends the
    ''' checked ORDER BY, then fills the "CUSTOMER" table.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsCUSTOMER
        Try
            Dim strQuery As String
            Dim aspParam As SqlParameter
            Dim strWhere As New List(Of String)

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If
            ' Runs after the loop, so a bad parameter name is reported before a bad ORDER BY.
            strQuery &= " ORDER BY " & ValidateCustomerOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsCUSTOMER
                    sdaAdapter.Fill(GetDataSetSort, "CUSTOMER")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Set-returning version of GetDataTableLike. String values are matched with LIKE and all other
    ''' values with =.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsCUSTOMER
        Try
            Dim strQuery As String
            Dim aspParam As SqlParameter
            Dim strWhere As New List(Of String)

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' A String value without wildcards still goes through LIKE, so "Smith" matches
                ' only names equal to Smith. Characters such as % or _ inside the value still act
                ' as wildcards.
                If TypeOf (aspParam.Value) Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLike = New clsDsCUSTOMER
                    sdaAdapter.Fill(GetDataSetLike, "CUSTOMER")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Set-returning version of GetDataTableLikeSort. It adds the LIKE-or-= clauses, then the
    ''' checked ORDER BY, then fills the "CUSTOMER" table of a new clsDsCUSTOMER.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsCUSTOMER
        Try
            Dim strQuery As String
            Dim aspParam As SqlParameter
            Dim strWhere As New List(Of String)

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER]"
            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                If TypeOf (aspParam.Value) Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strQuery &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If
            ' The same validation as the other Sort methods applies: only column names, each with
            ' optional ASC or DESC, separated by commas, pass.
            strQuery &= " ORDER BY " & ValidateCustomerOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLikeSort = New clsDsCUSTOMER
                    sdaAdapter.Fill(GetDataSetLikeSort, "CUSTOMER")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches CUSTOMER rows by fldCustomerID into the "CUSTOMER" table of a new clsDsCUSTOMER. No
    ''' match leaves that table empty.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldCustomerID As Long) As clsDsCUSTOMER
        Try
            Dim strQuery As String

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER] WHERE [fldCustomerID] = @fldCustomerID"
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsCUSTOMER
                    sdaAdapter.Fill(GetDataSet, "CUSTOMER")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetDataSet: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same fldCustomerID query as GetDataSet(Long) and also returns a clsDsCUSTOMER, so
    ''' callers must check the row count of its "CUSTOMER" table to see whether a record was found.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldCustomerID As Long) As clsDsCUSTOMER
        Try
            Dim strQuery As String

            strQuery = "SELECT [fldCustomerID], [fldCustomerCode], [fldCustomerName], [fldCustomerAddress], [fldCustomerCity], [fldCustomerState], [fldCustomerPostcode], [fldCustomerTel], [fldCustomerFax], [fldCustomerEmail], [fldCustomerWeb], [fldCustomerABN], [fldCustomerContact1], [fldCustomerContact2], [fldCustomerActive], [fldCustomerPoints] FROM [CUSTOMER] WHERE [fldCustomerID] = @fldCustomerID"
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecord = New clsDsCUSTOMER
                    ' Fill returns the number of rows added, but that number is discarded here, so
                    ' an empty result is visible only through the filled table.
                    sdaAdapter.Fill(GetRecord, "CUSTOMER")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)
        End Try
    End Function

End Class
