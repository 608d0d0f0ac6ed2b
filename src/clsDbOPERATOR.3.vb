Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbOPERATOR

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places them in a clsDsOPERATOR. WHERE clauses may also be added as can parameter
    ''' substitutions to protect against embedded SQL injection attacks. Rows will be ordered per the TSQL ORDER BY clause defined
    ''' by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) As _
            clsDsOPERATOR
        ' Builds one equality test per parameter, then appends the caller's sort text. An
        ' empty parameter array gives every row of the table, sorted.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstClauses As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                ' Every name is checked before the connection opens, so one bad name fails the
                ' whole call without a round trip to the server.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The column name is the parameter name with its '@' trimmed, so
                ' "@fldOperatorName" becomes "[fldOperatorName] = @fldOperatorName". Each
                ' parameter must therefore be named exactly after a column. Trim also strips
                ' any trailing '@'.
                alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
            Next spParam

            If alstClauses.Count > 0 Then
                ' Clauses are joined with AND, so a row must satisfy every supplied parameter.
                ' Two parameters give "WHERE [a] = @a AND [b] = @b".
                strSQL &= " WHERE " & Join(alstClauses.ToArray(), " AND ")
            End If

            ' Only column names, each optionally followed by ASC or DESC and separated by commas,
            ' pass. "[fldOperatorName] DESC, fldOperatorCode" is accepted, while text holding a
            ' semicolon, quote, hyphen, parenthesis or other word is rejected before it is joined
            ' into the SQL.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' The sort text goes into the statement verbatim. The pattern check above is the
            ' only constraint on it.
            strSQL &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' A SqlParameter can belong to only one parameter collection at a time.
                    ' Callers must pass new parameter objects on each call rather than reuse
                    ' ones already added to another command.
                    scCommand.Parameters.AddRange(aspParams)
                    Using scAdapter As New SqlDataAdapter(scCommand)
                        ' A query that matches nothing still returns an empty data set, not
                        ' Nothing.
                        GetDataSetSort = New clsDsOPERATOR
                        ' Rows are loaded into the data set's table named "OPERATOR".
                        scAdapter.Fill(GetDataSetSort, "OPERATOR")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort is not wrapped by the general handler
            ' below.
            Throw

        Catch ex As Exception
            ' Every other failure reaches the caller as an ApplicationException with the
            ' original kept as the inner exception. This includes the name and ORDER BY checks
            ' above, which throw inside this Try.
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places them in a clsDsOPERATOR. WHERE clauses may also be added as can parameter
    ''' substitutions to protect against embedded SQL injection attacks.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        ' Like GetDataSetSort, but string values are pattern-matched and no sort is applied.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstClauses As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' A String value is compared with LIKE, so the caller supplies any wildcards.
                ' "Sm%" finds values starting with "Sm", while a value with no wildcard
                ' characters matches like an equality test.
                If TypeOf spParam.Value Is String Then
                    alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & spParam.ParameterName)
                Else
                    alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If alstClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstClauses.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Parameters cannot be shared with another command's collection, so pass
                    ' fresh objects on each call.
                    scCommand.Parameters.AddRange(aspParams)
                    Using scAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetLike = New clsDsOPERATOR
                        scAdapter.Fill(GetDataSetLike, "OPERATOR")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places them in a clsDsOPERATOR. WHERE clauses may also be added as can parameter
    ''' substitutions to protect against embedded SQL injection attacks. Rows will be ordered per the TSQL ORDER BY clause defined
    ''' by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        ' Combines the LIKE/equality filtering of GetDataSetLike with the checked sort text of
        ' GetDataSetSort. With no parameters every row is returned, sorted.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstClauses As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values get LIKE and carry their own wildcards. All other values,
                ' DBNull.Value included, get "=".
                If TypeOf spParam.Value Is String Then
                    alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & spParam.ParameterName)
                Else
                    alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If alstClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstClauses.ToArray(), " AND ")
            End If

            ' The sort text is checked after the WHERE clause is built but before the
            ' connection opens. A rejected clause costs no round trip.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            strSQL &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Parameters cannot be shared with another command's collection, so pass
                    ' fresh objects on each call.
                    scCommand.Parameters.AddRange(aspParams)
                    Using scAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetLikeSort = New clsDsOPERATOR
                        scAdapter.Fill(GetDataSetLikeSort, "OPERATOR")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places them in a clsDsOPERATOR. A WHERE clause is added using
    ''' primary key columns.
    ''' </summary>
    Friend Shared Function GetDataSet(shtfldOperatorCode As Int16) As clsDsOPERATOR
        ' Key lookup on fldOperatorCode. The parameter is added here, so the caller supplies
        ' only the value. No match yields an empty data set.
        Try
            Dim strSQL As String

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" & _
                        " WHERE [fldOperatorCode] = @fldOperatorCode"

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' An Int16 value makes AddWithValue infer SqlDbType.SmallInt for the
                    ' parameter.
                    scCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                    Using scAdapter As New SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsOPERATOR
                        scAdapter.Fill(GetDataSet, "OPERATOR")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves row from the OPERATOR table and places them in a clsDsOPERATOR. A WHERE clause is added using primary key
    ''' columns. The ORDER BY clause uses the strOrderBy argument.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, shtfldOperatorCode As Int16) As clsDsOPERATOR
        ' The sort text is checked first, before any SQL is built or any connection is opened.
        Try
            Dim strSQL As String

            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' The sort applies only to rows sharing the one requested operator code.
            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" & _
                        " WHERE [fldOperatorCode] = @fldOperatorCode" & _
                        " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                    Using scAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsOPERATOR
                        scAdapter.Fill(GetDataSetSort, "OPERATOR")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves row from the OPERATOR table and places them in a clsDsOPERATOR. A WHERE clause is added using primary key
    ''' columns.
    ''' </summary>
    Friend Shared Function GetRecord(shtfldOperatorCode As Int16) As clsDsOPERATOR
        ' Runs the same key query as GetDataSet(Int16). Only the name in the error message
        ' differs.
        Try
            Dim strSQL As String

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" & _
                        " WHERE [fldOperatorCode] = @fldOperatorCode"

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' An Int16 value makes AddWithValue infer SqlDbType.SmallInt.
                    scCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                    Using scAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsOPERATOR
                        scAdapter.Fill(GetRecord, "OPERATOR")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places them in a clsDsOPERATOR. WHERE clauses may also be added as can parameter
    ''' substitutions to protect against embedded SQL injection attacks.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        ' Equality only, even for string values. GetRecordLike is the pattern-matching form.
        ' An empty parameter array returns every row.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstClauses As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The parameter name, less its '@', is used as the column name.
                alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
            Next spParam

            If alstClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstClauses.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using scAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsOPERATOR
                        scAdapter.Fill(GetRecord, "OPERATOR")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places them in a clsDsOPERATOR. WHERE clauses may also be added as can parameter
    ''' substitutions to protect against embedded SQL injection attacks.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        ' String values are matched with LIKE and others with "=". No sort is applied.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstClauses As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The caller puts any wildcards into a String value. Without them LIKE behaves
                ' as an equality test.
                If TypeOf spParam.Value Is String Then
                    alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & spParam.ParameterName)
                Else
                    alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If alstClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstClauses.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using scAdapter As New SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsOPERATOR
                        scAdapter.Fill(GetRecordLike, "OPERATOR")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places the first row into a clsDrOPERATOR. If no records are returned then
    ''' Nothing is returned.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbOPERATOR.clsDrOPERATOR
        ' Set before the Try so a query with no rows returns Nothing.
        GetDataRow = Nothing

        ' The connection belongs to the caller, and this method neither opens nor closes it.
        ' SqlDataAdapter.Fill opens a closed connection only for the fill and leaves an
        ' already open one open.
        Try
            Dim strSQL As String

            ' There is no WHERE and no ORDER BY, so which row comes back first is up to the
            ' server.
            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using scAdapter As New SqlDataAdapter(scCommand)
                    Using tloDt As New clsDbOPERATOR.clsDtOPERATOR
                        ' Every row of the table is loaded, though only the first is returned.
                        scAdapter.Fill(tloDt)

                        If tloDt.Rows.Count > 0 Then
                            GetDataRow = CType(tloDt.Rows(0), clsDbOPERATOR.clsDrOPERATOR)
                        End If

                    End Using

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataRow: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places the first row into a clsDrOPERATOR. If no records are returned then
    ''' Nothing is returned. WHERE clauses may also be added as can parameter
    ''' substitutions to protect against embedded SQL injection attacks.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDbOPERATOR.clsDrOPERATOR
        ' Set before the Try so a query with no matching rows returns Nothing.
        GetDataRow = Nothing

        ' Uses the caller's connection without opening or closing it. Fill opens a closed one
        ' only for the duration of the fill.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstClauses As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Equality only, joined with AND. An empty parameter array returns the first
                ' row of the whole table.
                alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
            Next spParam

            If alstClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstClauses.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Parameters cannot be shared with another command's collection, so pass fresh
                ' objects on each call.
                scCommand.Parameters.AddRange(aspParams)
                Using scAdapter As New SqlDataAdapter(scCommand)
                    Using tloDt As New clsDbOPERATOR.clsDtOPERATOR
                        scAdapter.Fill(tloDt)

                        If tloDt.Rows.Count > 0 Then
                            ' With no ORDER BY, if several rows match, which one is first is
                            ' up to the server.
                            GetDataRow = CType(tloDt.Rows(0), clsDbOPERATOR.clsDrOPERATOR)
                        End If

                    End Using

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataRow: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places the first row into a clsDrOPERATOR. If no records are returned then
    ''' Nothing is returned. WHERE clauses may also be added as can parameter
    ''' substitutions to protect against embedded SQL injection attacks.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDbOPERATOR.clsDrOPERATOR
        ' Set before the Try so a query with no matching rows returns Nothing.
        GetDataRowLike = Nothing

        ' Uses the caller's connection as given, without opening or closing it.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstClauses As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values are matched with LIKE using the caller's wildcards, and others
                ' with "=". A broad pattern can match many rows, of which only the first is
                ' returned.
                If TypeOf spParam.Value Is String Then
                    alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & spParam.ParameterName)
                Else
                    alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If alstClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstClauses.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using scAdapter As New SqlDataAdapter(scCommand)
                    Using tloDt As New clsDbOPERATOR.clsDtOPERATOR
                        scAdapter.Fill(tloDt)

                        If tloDt.Rows.Count > 0 Then
                            ' Only the first row is returned. With no ORDER BY, which row that
                            ' is depends on the server.
                            GetDataRowLike = CType(tloDt.Rows(0), clsDbOPERATOR.clsDrOPERATOR)
                        End If

                    End Using

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataRow: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves row from the OPERATOR table and places the first row into a clsDrOPERATOR. If no record is returned then
    ''' Nothing is returned. A WHERE clause is added using primary key columns.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
            shtfldOperatorCode As Int16) As clsDbOPERATOR.clsDrOPERATOR
        ' Set before the Try so an unknown operator code returns Nothing.
        GetDataRow = Nothing

        ' Uses the caller's connection without opening or closing it.
        Try
            Dim strSQL As String

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" & _
                        " WHERE [fldOperatorCode] = @fldOperatorCode"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' An Int16 value makes AddWithValue infer SqlDbType.SmallInt.
                scCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                Using scAdapter As New SqlDataAdapter(scCommand)
                    Using tloDt As New clsDbOPERATOR.clsDtOPERATOR
                        scAdapter.Fill(tloDt)

                        If tloDt.Rows.Count > 0 Then
                            GetDataRow = CType(tloDt.Rows(0), clsDbOPERATOR.clsDrOPERATOR)
                        End If

                    End Using

                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataRow: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves data from the OPERATOR table and places them into a clsDtOPERATOR.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbOPERATOR.clsDtOPERATOR
        ' Returns every row of the table, unsorted, on the caller's connection, which is
        ' neither opened nor closed here. An empty table gives an empty clsDtOPERATOR.
        Try
            Dim strSQL As String

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using scAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDbOPERATOR.clsDtOPERATOR
                    ' Fill opens a closed connection only for this call and leaves an open one
                    ' open.
                    scAdapter.Fill(GetDataTable)
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves data from the OPERATOR table and places them into a clsDtOPERATOR. Rows will be ordered per the TSQL
    ''' ORDER BY clause defined by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection) As clsDbOPERATOR.clsDtOPERATOR
        ' Returns every row of the table in the order given by strOrderBy, on the caller's
        ' connection.
        Try
            Dim strSQL As String

            ' Only column names, each optionally followed by ASC or DESC and separated by commas,
            ' pass. The check runs before the text is joined into the SQL.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" & _
                        " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using scAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDbOPERATOR.clsDtOPERATOR
                    scAdapter.Fill(GetDataTableSort)
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Retrieves rows from the OPERATOR table and places them in a clsDtOPERATOR. WHERE clauses may also be added as can parameter
    ''' substitutions to protect against embedded SQL injection attacks.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDbOPERATOR.clsDtOPERATOR
        ' Equality filter on the caller's connection. An empty parameter array returns every
        ' row.
        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstClauses As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster]," & _
                        " [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode]," & _
                        " [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The parameter name, less its '@', becomes the column name.
                ' "@fldOperatorActive" gives "[fldOperatorActive] = @fldOperatorActive".
                alstClauses.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
            Next spParam

            If alstClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstClauses.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Parameters cannot be shared with another command's collection, so pass fresh
                ' objects on each call.
                scCommand.Parameters.AddRange(aspParams)
                Using scAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDbOPERATOR.clsDtOPERATOR
                    scAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data " & _
                    "from table ""OPERATOR"": " & ex.Message, ex)

        End Try
    End Function

End Class
