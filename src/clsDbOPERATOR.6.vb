' Reads and deletes rows of the OPERATOR table through ADO.NET commands, and defines a typed table
' for those rows. The query methods build a SELECT over the nine OPERATOR columns. They add a
' WHERE clause built from the caller's parameters or from a fixed operator code, then fill a new
' clsDsOPERATOR through a SqlDataAdapter on the connection and transaction the caller supplies.
' The Delete overload without a connection, and the operator-list lookups, open their own
' connection from g_strConnectionString. Every method wraps failures in an ApplicationException
' that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbOPERATOR
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsOPERATOR

        Try
            Dim strSQL As String
            Dim spParameter As SqlClient.SqlParameter
            Dim alstrWhere As New List(Of String)

            ' These nine columns match the column properties of clsDtOPERATOR. The same list is
            ' repeated in every query method, so a column change must be made in each of them.
            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], " & _
                    "[fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], " & _
                    "[fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParameter In aspParams
                ' The check is needed because each name serves both as the SQL placeholder and,
                ' once trimmed, as the column name. A name without "@" would not be a valid
                ' placeholder.
                If Not spParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                ' Trim removes "@" from both ends of the name, so "@fldOperatorName" becomes the
                ' bracketed column [fldOperatorName].
                alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
            Next

            ' With no parameters, the WHERE clause is left out and every row of OPERATOR is
            ' returned.
            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If

            ' The connection and transaction belong to the caller and are not closed here. When a
            ' transaction is passed, the connection must already be open and be the one the
            ' transaction was started on.
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's parameter objects are attached as they are, so their names, types
                ' and values decide both the placeholders and the values sent.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                    GetDataSet = New clsDsOPERATOR
                    ' Fill creates or fills the table named "OPERATOR" in the new dataset. A query
                    ' that matches nothing gives an empty table, not Nothing.
                    sdaAdapater.Fill(GetDataSet, "OPERATOR")
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            ' Rethrowing keeps a thread abort as its own exception type instead of wrapping it in
            ' ApplicationException.
            Throw
        Catch exp As Exception
            ' Any other failure, including the missing-"@" check above, is reported with the
            ' method and table name, and the original exception is kept as the inner exception.
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Works like the parameter-array GetDataSet but appends an ORDER BY clause after the WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsOPERATOR

        Try
            Dim strSQL As String
            Dim spParameter As SqlClient.SqlParameter
            Dim alstrWhere As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], " & _
                    "[fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], " & _
                    "[fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If

            ' strOrderBy is inserted as SQL text, not as a parameter. It must therefore be a valid
            ' ORDER BY list such as "[fldOperatorName] DESC", and an empty string produces invalid
            ' SQL.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                    GetDataSetSort = New clsDsOPERATOR
                    sdaAdapater.Fill(GetDataSetSort, "OPERATOR")
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsOPERATOR

        Try
            Dim strSQL As String
            Dim spParameter As SqlClient.SqlParameter
            Dim alstrWhere As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], " & _
                    "[fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], " & _
                    "[fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                ' The choice depends on the runtime type of Value. Any value that is not a String,
                ' including DBNull, falls through to "=".
                If TypeOf spParameter.Value Is String Then
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
                Else
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                    GetDataSetLike = New clsDsOPERATOR
                    sdaAdapater.Fill(GetDataSetLike, "OPERATOR")
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equals filter of GetDataSetLike with the ORDER BY text of
    ''' GetDataSetSort, in that order.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsOPERATOR

        Try
            Dim strSQL As String
            Dim spParameter As SqlClient.SqlParameter
            Dim alstrWhere As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], " & _
                    "[fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], " & _
                    "[fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                If TypeOf spParameter.Value Is String Then
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
                Else
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' The sort text goes after the WHERE clause, as SQL requires; it is not checked here.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                    GetDataSetLikeSort = New clsDsOPERATOR
                    sdaAdapater.Fill(GetDataSetLikeSort, "OPERATOR")
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Fetches the rows whose fldOperatorCode equals the given code. The SQL and result are the
    ''' same as GetRecord with a code; only the error message prefix differs.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal shtfldOperatorCode As Int16) As clsDsOPERATOR

        Try
            Dim strSQL As String

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], " & _
                    "[fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], " & _
                    "[fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] " & _
                    "WHERE [fldOperatorCode] = @fldOperatorCode"

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' AddWithValue takes the parameter type from the Int16 value, so the code is sent
                ' as a SQL smallint.
                scmCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                    GetDataSet = New clsDsOPERATOR
                    sdaAdapater.Fill(GetDataSet, "OPERATOR")
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same keyed query as the code overload of GetDataSet and returns the filled dataset.
    ''' A code with no row gives an empty OPERATOR table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal shtfldOperatorCode As Int16) As clsDsOPERATOR

        Try
            Dim strSQL As String

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], " & _
                    "[fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], " & _
                    "[fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] " & _
                    "WHERE [fldOperatorCode] = @fldOperatorCode"

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                scmCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                    GetRecord = New clsDsOPERATOR
                    sdaAdapater.Fill(GetRecord, "OPERATOR")
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Builds the same AND-joined equality filter as the parameter-array GetDataSet. No parameters
    ''' returns every row.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsOPERATOR

        Try
            Dim strSQL As String
            Dim spParameter As SqlClient.SqlParameter
            Dim alstrWhere As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], " & _
                    "[fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], " & _
                    "[fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray(), " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                    GetRecord = New clsDsOPERATOR
                    sdaAdapater.Fill(GetRecord, "OPERATOR")
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Builds the same LIKE-for-strings, equals-for-other-values filter as GetDataSetLike.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsOPERATOR

        Try
            Dim strSQL As String
            Dim spParameter As SqlClient.SqlParameter
            Dim alstrWhere As New List(Of String)

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], " & _
                    "[fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], " & _
                    "[fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") _
                        Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                If TypeOf spParameter.Value Is String Then
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
                Else
                    alstrWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                    GetRecordLike = New clsDsOPERATOR
                    sdaAdapater.Fill(GetRecordLike, "OPERATOR")
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Opens its own connection from g_strConnectionString and deletes the rows with this code
    ''' outside any transaction. The affected-row count is not read, so a code that matches nothing
    ''' completes without error.
    ''' </summary>
    Friend Shared Sub Delete(ByVal shtfldOperatorCode As Int16)

        Try
            Dim strSQL As String

            strSQL = "DELETE FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode"

            ' The Using block disposes the connection even when ExecuteNonQuery throws.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()
                Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    scmCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                    scmCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.Delete: Error deleting data from table ""OPERATOR"": " & _
                        exp.Message, exp)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the caller's connection, which must already be open because ExecuteNonQuery does not
    ''' open it. When a local transaction is pending on that connection, use the transaction
    ''' overload, since SqlClient rejects a command that does not carry it.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal shtfldOperatorCode As Int16)

        Try
            Dim strSQL As String

            strSQL = "DELETE FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode"

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                scmCommand.ExecuteNonQuery()
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.Delete: Error deleting data from table ""OPERATOR"": " & _
                        exp.Message, exp)
        End Try

    End Sub

    ''' <summary>
    ''' Enlists the delete in the caller's transaction. Commit or rollback is left to the caller, so
    ''' the row stays until the caller commits.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal shtfldOperatorCode As Int16)

        Try
            Dim strSQL As String

            strSQL = "DELETE FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode"

            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                scmCommand.ExecuteNonQuery()
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.Delete: Error deleting data from table ""OPERATOR"": " & _
                        exp.Message, exp)
        End Try

    End Sub

    ''' <summary>
    ''' Returns code, name and fldOperatorMSAGraderCode of active operators only, sorted by name. A
    ''' non-blank filter keeps the rows whose grader code equals the filter or whose name contains
    ''' it. A Nothing filter fails on Trim and surfaces as an ApplicationException.
    ''' </summary>
    Friend Shared Function GetOperatorList(Optional ByVal strFilter As String = "") As DataTable

        Try
            Dim strSQL As String

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorMSAGraderCode] FROM [OPERATOR]"
            strSQL += " WHERE [fldOperatorActive] = 1"

            ' The filter counts as present only if something remains after trimming, so an
            ' all-space filter lists every active operator.
            If (strFilter.Trim.Length > 0) Then
                strSQL += " AND ([fldOperatorMSAGraderCode]=@fldOperatorMSAGraderCode OR [fldOperatorName] LIKE @fldOperatorName )"
            End If
            strSQL += " ORDER BY [fldOperatorName]"

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' The same test as above decides whether the parameters are added. The two
                    ' must stay in step, or the SQL would reference undeclared parameters.
                    If (strFilter.Trim.Length > 0) Then
                        ' Wrapping the untrimmed filter in "%" makes a contains-match. For
                        ' example, filter "ann" matches names such as "Joanne". Any "%" or "_"
                        ' typed in the filter also acts as a wildcard, and surrounding spaces stay
                        ' part of the pattern.
                        scmCommand.Parameters.Add( _
                              New SqlClient.SqlParameter("@fldOperatorName", "%" & strFilter & "%"))
                        ' The same untrimmed filter is compared for exact equality with the grader
                        ' code, so the filter can match either column.
                        scmCommand.Parameters.Add( _
                                New SqlClient.SqlParameter("@fldOperatorMSAGraderCode", strFilter))

                    End If

                    Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                        ' The result is a plain DataTable with only the three selected columns,
                        ' not the typed clsDtOPERATOR.
                        GetOperatorList = New DataTable("OPERATOR")
                        sdaAdapater.Fill(GetOperatorList)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetOperatorList: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Returns active operators that have a non-empty fldOperatorMSAGraderCode, sorted by name,
    ''' with the same three columns as GetOperatorList.
    ''' </summary>
    Friend Shared Function GetOperatorListForPrinter() As DataTable

        Try
            Dim strSQL As String

            strSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorMSAGraderCode] FROM [OPERATOR]"
            ' The empty-string and NULL tests together drop operators with no grader code from the
            ' list.
            strSQL += " WHERE [fldOperatorActive] = 1 AND fldOperatorMSAGraderCode <> '' AND  fldOperatorMSAGraderCode IS NOT NULL"

            strSQL += " ORDER BY [fldOperatorName]"

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)
                        GetOperatorListForPrinter = New DataTable("OPERATOR")
                        sdaAdapater.Fill(GetOperatorListForPrinter)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetOperatorList: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    ''' <summary>
    ''' Returns the name and grader code of every operator other than intOperatorCode whose
    ''' fldOperatorMSAGraderCode equals strOperatorRFID. An empty table means no other operator
    ''' holds that value. For example, operator 5 checking "X" gets back only rows of operators
    ''' whose code is not 5.
    ''' </summary>
    Friend Shared Function CheckOperatorRFIDExisting(ByVal intOperatorCode As Integer, ByVal strOperatorRFID As String) As DataTable

        Dim strSQL As String

        Try
            strSQL = " SELECT [fldOperatorName], [fldOperatorMSAGraderCode] FROM [OPERATOR]"
            ' Excluding the operator's own code lets an operator being edited keep its current
            ' value without being reported as a clash with itself.
            strSQL += " WHERE [fldOperatorMSAGraderCode] = @fldOperatorMSAGraderCode AND fldOperatorCode <> @fldOperatorCode"

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    scmCommand.Parameters.Add( _
                            New SqlClient.SqlParameter("@fldOperatorCode", intOperatorCode))
                    scmCommand.Parameters.Add( _
                            New SqlClient.SqlParameter("@fldOperatorMSAGraderCode", strOperatorRFID))

                    Using sdaAdapater As New SqlClient.SqlDataAdapter(scmCommand)

                        ' Rows of the result are named and grader codes only; callers can test
                        ' Rows.Count to see whether the value is taken.
                        CheckOperatorRFIDExisting = New DataTable("Operator")
                        sdaAdapater.Fill(CheckOperatorRFIDExisting)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exp As Exception
            Throw New ApplicationException("clsDbOPERATOR.CheckOperatorRFIDExisting: Error retrieving data from table ""OPERATOR"": " & _
                            exp.Message, exp)
        End Try

    End Function

    Partial Friend Class clsDtOPERATOR
        Inherits TypedTableBase(Of clsDrOPERATOR)

#Region "Class Level Declarations"

#End Region

#Region "New clsDtOPERATOR()"

        ''' <summary>
        ''' The table name is set first. InitClass then runs between BeginInit and EndInit, so the
        ''' setup is treated as a single initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "OPERATOR"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub
#End Region

#Region "New clsDtOPERATOR(DataTable table)"

        ''' <summary>
        ''' Copies the name, prefix and capacity of an existing table without its columns or rows.
        ''' table.DataSet must not be Nothing, because it is read for each comparison.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Case sensitivity, locale and namespace are copied only when they differ from the
            ' owning DataSet, so settings equal to the DataSet are left to follow it.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their ToString names rather than by object identity.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
#End Region

#Region "New clsDtOPERATOR(SerializationInfo info, StreamingContext context)"

        ''' <summary>
        ''' The base constructor restores the table from serialized data first; InitVars runs
        ''' afterwards, on the restored table.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                    ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

#End Region

#Region "Properties"
        ''' <summary>
        ''' Each Column property returns the DataColumn held in its m_dc field, giving typed access
        ''' to a column for building expressions or reading row values.
        ''' </summary>
        Public ReadOnly Property fldOperatorCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorCode
            End Get
        End Property

        Public ReadOnly Property fldOperatorNameColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorName
            End Get
        End Property

        Public ReadOnly Property fldOperatorPasswordColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorPassword
            End Get
        End Property

        Public ReadOnly Property fldOperatorMasterColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorMaster
            End Get
        End Property

        Public ReadOnly Property fldOperatorActiveColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorActive
            End Get
        End Property

        Public ReadOnly Property fldOperatorDomainUserColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorDomainUser
            End Get
        End Property

        Public ReadOnly Property fldOperatorMSAGraderCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorMSAGraderCode
            End Get
        End Property

        Public ReadOnly Property fldOperatorDomainIdentifierColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorDomainIdentifier
            End Get
        End Property

        Public ReadOnly Property OperatorPreviledgeColumn() As DataColumn
            Get
                Return Me.m_dcOperatorPreviledge
            End Get
        End Property

        ''' <summary>
        ''' Count is simply the number of rows currently in the table, deleted-state rows included.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the row at the given position, cast to clsDrOPERATOR. An index outside 0 to
        ''' Count-1 raises IndexOutOfRangeException from Rows, and a row of another type raises
        ''' InvalidCastException.
        ''' </summary>
        Public Default ReadOnly Property Item( _
                    ByVal index As Integer) As clsDrOPERATOR
            Get
                Return CType(Me.Rows(index), clsDrOPERATOR)
            End Get
        End Property
#End Region

#Region "Events"
        Public Event OPERATORRowChanging As OPERATORRowChangeEventHandler
#End Region

    End Class 'clsDtOPERATOR 
End Class 'clsDbOPERATOR
