' Runs SELECT queries against the OPERATOR table and returns the rows in a new clsDtOPERATOR table
' or in a new clsDsOPERATOR set under the table name "OPERATOR". Every method builds the same
' nine-column SELECT text. It then optionally narrows that text with a WHERE clause, built either
' from caller-supplied SqlParameter names or as a fixed fldOperatorCode match, and the Sort
' variants append the caller's ORDER BY text. The caller owns the SqlConnection, and a
' SqlDataAdapter runs the command and fills the result. Errors other than ThreadAbortException are
' rethrown wrapped in an ApplicationException that keeps the original as its inner exception.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbOPERATOR

#Region " SELECT Methods (Partial) "

#Region "Output DataTable Methods (Partial)"

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtOPERATOR        'SelectByParametersPartial
        Try
            Dim strCmdTxt As String
            Dim prmT As SqlParameter
            ' Holds one "[column] = @name" fragment per parameter, in the order the arguments were
            ' passed.
            Dim lstrCriteria As New List(Of String)

            ' The nine-column list is repeated verbatim in every method here, so adding or
            ' renaming a column means changing each copy of this text.
            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each prmT In aspParams
                ' This throw happens inside the Try, so the generic Catch below re-wraps it. The
                ' caller sees this text after the "clsDbOPERATOR.GetDataTable: Error retrieving
                ' data" prefix, with this exception as the inner one.
                If Not prmT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmT.ParameterName)
                End If
                ' Trim with '@' strips every leading and trailing '@', so "@fldOperatorName"
                ' becomes "fldOperatorName". The stripped name must be a real OPERATOR column, or
                ' the server rejects the query when the adapter fills.
                lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmT.ParameterName)
            Next
            If lstrCriteria.Count > 0 Then
                ' Criteria are ANDed in argument order, so two parameters give "WHERE [a] = @a AND
                ' [b] = @b". Skipping this when the list is empty avoids a bare WHERE keyword.
                strCmdTxt &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            ' strOrderBy is appended verbatim after the WHERE clause, so it must be the body of an
            ' ORDER BY, such as "[fldOperatorName] DESC". An empty string leaves a dangling ORDER
            ' BY that the server refuses, which reaches the caller as the wrapped
            ' ApplicationException.
            strCmdTxt &= " ORDER BY " & strOrderBy

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                ' The caller's SqlParameter objects themselves join this command's collection.
                ' ADO.NET will not add a parameter that another command's collection already
                ' holds, so each call needs its own parameter instances.
                prmcmdSelect.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dtReturn As New clsDtOPERATOR()

                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open, so the caller decides the
                    ' connection's lifetime.
                    daAdapter.Fill(dtReturn)
                    ' A query that matches nothing returns an empty table, not Nothing.
                    Return dtReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' A bare Throw passes a thread abort up unchanged, keeping it out of the
            ' ApplicationException wrapping below.
            Throw
        Catch ex As Exception
            ' The original exception survives as InnerException. The message label reads
            ' GetDataTable for every DataTable method in this region, including the Sort and Like
            ' ones.
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtOPERATOR
        Try
            Dim strCmdTxt As String
            Dim prmT As SqlParameter
            Dim lstrCriteria As New List(Of String)

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each prmT In aspParams
                If Not prmT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmT.ParameterName)
                End If
                ' The test looks at the runtime type of Value, not at the parameter's SqlDbType.
                ' Nothing, DBNull.Value and numbers fall to "=", and "= NULL" matches no rows
                ' under the default ANSI_NULLS setting.
                If TypeOf prmT.Value Is String Then
                    ' The pattern travels as the parameter value rather than in the SQL text. For
                    ' example, "A%" on @fldOperatorDomainUser produces "[fldOperatorDomainUser]
                    ' LIKE @fldOperatorDomainUser".
                    lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & prmT.ParameterName)
                Else
                    lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmT.ParameterName)
                End If
            Next
            If lstrCriteria.Count > 0 Then
                strCmdTxt &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dtReturn As New clsDtOPERATOR()

                    daAdapter.Fill(dtReturn)
                    Return dtReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the per-type LIKE or = filtering of GetDataTableLike with caller-supplied ordering.
    ''' All criteria are ANDed, so every condition must hold for a row to be returned.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtOPERATOR
        Try
            Dim strCmdTxt As String
            Dim prmT As SqlParameter
            Dim lstrCriteria As New List(Of String)

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each prmT In aspParams
                If Not prmT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmT.ParameterName)
                End If
                If TypeOf prmT.Value Is String Then
                    lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & prmT.ParameterName)
                Else
                    lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmT.ParameterName)
                End If
            Next
            If lstrCriteria.Count > 0 Then
                strCmdTxt &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            ' Appended last because ORDER BY must follow WHERE. For example, "[fldOperatorCode]"
            ' returns the matching operators in ascending code order.
            strCmdTxt &= " ORDER BY " & strOrderBy

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dtReturn As New clsDtOPERATOR()

                    daAdapter.Fill(dtReturn)
                    Return dtReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches rows for a single fldOperatorCode without parsing any parameter names. An Int16
    ''' given to AddWithValue is sent as SqlDbType.SmallInt, and a code with no row gives an empty
    ''' table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal shtfldOperatorCode As Int16) As clsDtOPERATOR
        Try
            Dim strCmdTxt As String

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" _
                & " WHERE [fldOperatorCode] = @fldOperatorCode"

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                ' The name must match the @fldOperatorCode placeholder in the command text
                ' exactly, or the server reports an undeclared variable when Fill runs.
                prmcmdSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dtReturn As New clsDtOPERATOR()

                    daAdapter.Fill(dtReturn)
                    Return dtReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same single-code lookup as GetDataTable, with strOrderBy appended after the WHERE clause. If
    ''' the code matches at most one row, the ordering has no visible effect.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal shtfldOperatorCode As Int16) As clsDtOPERATOR
        Try
            Dim strCmdTxt As String

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" _
                & " WHERE [fldOperatorCode] = @fldOperatorCode" _
                & " ORDER BY " & strOrderBy

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dtReturn As New clsDtOPERATOR()

                    daAdapter.Fill(dtReturn)
                    Return dtReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " ND DataSet Only Methods "

    ''' <summary>
    ''' Loads every OPERATOR row, with no filter or ordering, into a new clsDsOPERATOR.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    ' Passing "OPERATOR" as the source table name makes the adapter fill the set's
                    ' table of that name, creating it if the set has none, so callers read the
                    ' rows through that name.
                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            ' This GetDataSet label is shared by every data-set loader here, so the message alone
            ' does not show which overload or which filter failed.
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row, sorted. With no WHERE clause, the ORDER BY follows FROM [OPERATOR]
    ''' directly, so "[fldOperatorName]" gives "... FROM [OPERATOR] ORDER BY [fldOperatorName]".
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] ORDER BY " & strOrderBy

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " Parameterized DataSet Select Methods "
    ''' <summary>
    ''' Exact-match filtering, built the same way as in the DataTable ParamArray overloads, but the
    ''' rows go into the "OPERATOR" table of a new clsDsOPERATOR. Passing no parameters returns
    ''' every row.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String
            Dim prmT As SqlParameter
            Dim lstrCriteria As New List(Of String)

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each prmT In aspParams
                If Not prmT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmT.ParameterName)
                End If
                lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmT.ParameterName)
            Next
            If lstrCriteria.Count > 0 Then
                strCmdTxt &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match filter plus caller-supplied ordering, filled into a clsDsOPERATOR. The criteria
    ''' and the sort are built just as in GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String
            Dim prmT As SqlParameter
            Dim lstrCriteria As New List(Of String)

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each prmT In aspParams
                If Not prmT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmT.ParameterName)
                End If
                lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmT.ParameterName)
            Next
            If lstrCriteria.Count > 0 Then
                strCmdTxt &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            strCmdTxt &= " ORDER BY " & strOrderBy

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses LIKE for string values and = for every other value, as in GetDataTableLike, with the
    ''' rows placed in a clsDsOPERATOR.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String
            Dim prmT As SqlParameter
            Dim lstrCriteria As New List(Of String)

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each prmT In aspParams
                If Not prmT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmT.ParameterName)
                End If
                ' Two string parameters and one integer, for example, yield "[a] LIKE @a AND [b]
                ' LIKE @b AND [c] = @c", in the order passed.
                If TypeOf prmT.Value Is String Then
                    lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & prmT.ParameterName)
                Else
                    lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmT.ParameterName)
                End If
            Next
            If lstrCriteria.Count > 0 Then
                strCmdTxt &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Data-set form of GetDataTableLikeSort: it chooses LIKE or = per parameter value type, joins
    ''' the criteria with AND, then appends ORDER BY strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String
            Dim prmT As SqlParameter
            Dim lstrCriteria As New List(Of String)

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each prmT In aspParams
                If Not prmT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmT.ParameterName)
                End If
                If TypeOf prmT.Value Is String Then
                    lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & prmT.ParameterName)
                Else
                    lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmT.ParameterName)
                End If
            Next
            If lstrCriteria.Count > 0 Then
                strCmdTxt &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            strCmdTxt &= " ORDER BY " & strOrderBy

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Single-code lookup into a clsDsOPERATOR. It runs the same query text and parameter as
    ''' GetDataTable's fixed fldOperatorCode query.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal shtfldOperatorCode As Int16) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" _
                & " WHERE [fldOperatorCode] = @fldOperatorCode"

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Sorted single-code lookup into a clsDsOPERATOR, with the sort text placed after the WHERE
    ''' clause as in the DataTable version.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal shtfldOperatorCode As Int16) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" _
                & " WHERE [fldOperatorCode] = @fldOperatorCode" _
                & " ORDER BY " & strOrderBy

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " GetRecord Methods (GetRecord... by PK(s), with Parameter Arrays, and by all columns with parameter array) "
    ''' <summary>
    ''' Runs the same query as GetDataSet with an Int16 code and fills the same kind of set. Only
    ''' the GetRecord label in the error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal shtfldOperatorCode As Int16) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]" _
                & " WHERE [fldOperatorCode] = @fldOperatorCode"

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same WHERE construction and result as the ParamArray GetDataSet, apart from the GetRecord
    ''' error label. With no parameters it returns every row, not a single record.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR
        Try
            Dim strCmdTxt As String
            Dim prmT As SqlParameter
            Dim lstrCriteria As New List(Of String)

            strCmdTxt = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each prmT In aspParams
                If Not prmT.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmT.ParameterName)
                End If
                ' Every criterion here uses =, even for strings, so a % or _ in a value is matched
                ' literally rather than as a wildcard.
                lstrCriteria.Add("[" & prmT.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmT.ParameterName)
            Next
            If lstrCriteria.Count > 0 Then
                strCmdTxt &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            Using prmcmdSelect As New SqlCommand(strCmdTxt, scConnection)
                prmcmdSelect.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(prmcmdSelect)
                    Dim dsReturn As New clsDsOPERATOR()

                    daAdapter.Fill(dsReturn, "OPERATOR")
                    Return dsReturn
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Function

#End Region
#End Region

End Class
