' Reads rows from the OPERATOR table into typed row, table and dataset objects. Each method runs
' one SELECT of the same nine columns over a new connection built from g_strConnectionString. The
' overloads differ only in how the query is narrowed: not at all, by a Short bound to
' @fldOperatorCode, or by caller-supplied SqlParameters whose names, without the '@', become
' column names in an AND-joined WHERE clause. Sort variants append an ORDER BY text that must
' first pass CheckOrderBy. Every failure except ThreadAbortException is rethrown as an
' ApplicationException that names the method and table and keeps the original as its inner
' exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbOPERATOR
#Region " Data Access Methods "
#Region " Read a single row "
    ' read a single row from the table for all fields

    Friend Shared Function GetDataRow() As clsDrOPERATOR

        ' Returns the first row of the unfiltered SELECT, or Nothing when the table is empty. With
        ' no ORDER BY, the server decides which row comes first, so on a table of several
        ' operators the result is not tied to any particular code.
        Dim drReturn As clsDrOPERATOR = Nothing

        ' ThreadAbortException is caught first so it passes through unchanged. Any other error,
        ' including a failed Open or Fill, is wrapped so callers see one ApplicationException type
        ' whose InnerException keeps the original.
        Try
            Dim strSelect As String = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        Using dtReturn As New clsDtOPERATOR
                            ' The connection is already open, so Fill runs on it directly and adds
                            ' one DataRow to the typed table for each result row.
                            daSelect.Fill(dtReturn)
                            If dtReturn.Rows.Count > 0 Then
                                ' Only row 0 is kept, and any further rows are dropped.
                                drReturn = dtReturn.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                ' Close runs only on the success path. If Open, Fill or the row copy throws, the
                ' Using block's Dispose closes the connection before the Catch wraps the error.
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataRow: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return drReturn

    End Function

    ' read a single row from the table for all fields based on the WHERE criteria passed

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrOPERATOR

        ' Same single-row read, filtered by the parameters: each parameter both names a column and
        ' supplies its value, so @fldOperatorActive = True yields WHERE [fldOperatorActive] =
        ' @fldOperatorActive. An empty parameter array adds no WHERE, and the first row of the
        ' whole table is returned.
        Dim drReturn As clsDrOPERATOR = Nothing

        Try
            Dim strWhere As System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            strWhere = New System.Collections.Generic.List(Of String)
            ' first build the WHERE clause
            strSelect = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                ' This check runs before any connection opens, so the first badly named parameter
                ' aborts the call. Its exception is caught by the Catch below and rewrapped, so
                ' this message ends up inside the outer one.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name, so @fldOperatorName becomes
                    ' [fldOperatorName]. The name must match a column of OPERATOR, or the server
                    ' rejects the query at Fill time.
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                ' Conditions are joined with AND, so every parameter must match. For example,
                ' @fldOperatorActive and @fldOperatorMaster produce ' WHERE [fldOperatorActive] =
                ' @fldOperatorActive AND [fldOperatorMaster] = @fldOperatorMaster'.
                strSelect &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' now let's read the row
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    ' The same SqlParameter objects go onto the command, so each placeholder in
                    ' the text binds to its own value. A parameter already held by another
                    ' command's collection makes AddRange throw, and that error reaches the caller
                    ' wrapped by the Catch.
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        Using dtReturn As New clsDtOPERATOR
                            daSelect.Fill(dtReturn)
                            If dtReturn.Rows.Count > 0 Then
                                drReturn = dtReturn.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataRow: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return drReturn

    End Function

    ' read a single row from the table for all fields based on the WHERE criteria passed

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrOPERATOR

        ' Works like the filtered GetDataRow, except that string-valued parameters are compared
        ' with LIKE, so the caller controls matching through wildcards in the value. For example,
        ' @fldOperatorName = 'Sm%' finds a name starting with Sm. Returns the first matching row,
        ' or Nothing.
        Dim drReturn As clsDrOPERATOR = Nothing

        Try
            Dim strWhere As System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            strWhere = New System.Collections.Generic.List(Of String)
            ' first build the WHERE clause
            strSelect = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The choice rests on the runtime type of Value: a String goes to LIKE, and
                    ' anything else, including a Nothing value, takes the = branch. A string with
                    ' no wildcard acts much like an equality test, apart from characters such as _
                    ' and [ that LIKE reads as pattern syntax.
                    If TypeOf spParam.Value Is String Then
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' now let's read the row
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        Using dtReturn As New clsDtOPERATOR
                            daSelect.Fill(dtReturn)
                            If dtReturn.Rows.Count > 0 Then
                                drReturn = dtReturn.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            ' The message carries the GetDataRow prefix, the same text the other single-row
            ' overloads produce.
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataRow: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return drReturn

    End Function

#End Region
#Region " Read a single row with passed primary key information "
    ' read a single row from the table for all fields based on passed primary key values

    Friend Shared Function GetDataRow(ByVal shtfldOperatorCode As Short) As clsDrOPERATOR

        ' Looks up by code: the fixed WHERE binds the Short to @fldOperatorCode. Returns the first
        ' matching row, or Nothing when no operator has that code.
        Dim drReturn As clsDrOPERATOR = Nothing

        Try
            Dim strSelect As String = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode"
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    ' AddWithValue infers the SQL type from the .NET Short, giving SmallInt.
                    ' Passing a variable of a different type here would change the inferred type.
                    cmSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        Using dtReturn As New clsDtOPERATOR
                            daSelect.Fill(dtReturn)
                            If dtReturn.Rows.Count > 0 Then
                                drReturn = dtReturn.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataRow: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return drReturn

    End Function

#End Region
#Region " Read the entire table as a data table "
    ' read all fields from the table into a typed datatable

    Friend Shared Function GetDataTable() As clsDtOPERATOR

        ' Returns a typed table holding every row of OPERATOR. An empty table comes back as a
        ' table with no rows, never as Nothing.
        Dim dtReturn As clsDtOPERATOR

        Try
            Dim strSelect As String = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        ' The table is created inside the Try and is not disposed here, because
                        ' the caller owns it once it is returned.
                        dtReturn = New clsDtOPERATOR
                        daSelect.Fill(dtReturn)
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dtReturn

    End Function

    ' read all fields from the table into a typed datatable

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtOPERATOR

        ' The sort text is checked by CheckOrderBy before the query string is complete. A rejected
        ' value throws inside the Try, so it reaches the caller as an ApplicationException
        ' wrapping CheckOrderBy's own exception.
        Dim dtReturn As clsDtOPERATOR

        Try
            ' For example, strOrderBy 'fldOperatorName DESC' yields '... FROM [OPERATOR] ORDER BY
            ' fldOperatorName DESC'. The text is concatenated into the SQL rather than bound as a
            ' parameter, which is why it must pass the pattern first.
            Dim strSelect As String = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dtReturn = New clsDtOPERATOR
                        daSelect.Fill(dtReturn)
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            ' The error text uses the GetDataTable prefix, as the other table-returning methods
            ' do.
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dtReturn

    End Function

#End Region
#Region " Read the table as a data table based on the WHERE criteria passed "

    ''' <summary>
    ''' Returns every row that meets all the parameters' = conditions, with the WHERE built as in
    ''' the filtered GetDataRow. No parameters returns the whole table, and no match returns an
    ''' empty table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtOPERATOR

        Dim dtReturn As clsDtOPERATOR

        Try
            Dim strWhere As System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            strWhere = New System.Collections.Generic.List(Of String)
            ' first build the WHERE clause
            strSelect = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' now let's read the row
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dtReturn = New clsDtOPERATOR
                        daSelect.Fill(dtReturn)
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dtReturn

    End Function

    ''' <summary>
    ''' Filters like the parameter form of GetDataTable, then sorts. strOrderBy comes first because
    ''' a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtOPERATOR

        Dim dtReturn As clsDtOPERATOR

        Try
            Dim strWhere As System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            strWhere = New System.Collections.Generic.List(Of String)
            ' first build the WHERE clause
            strSelect = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If
            ' ORDER BY is appended after the optional WHERE, since SQL requires that order. With
            ' @fldOperatorActive and 'fldOperatorCode', the text ends '... WHERE
            ' [fldOperatorActive] = @fldOperatorActive ORDER BY fldOperatorCode'. The check runs
            ' here, before any connection opens.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            ' now let's read the row
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dtReturn = New clsDtOPERATOR
                        daSelect.Fill(dtReturn)
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dtReturn

    End Function

#End Region
#Region " Read the table as a data table based on the WHERE criteria passed "

    ''' <summary>
    ''' Table form of GetDataRowLike: string-valued parameters use LIKE and others use =, and all
    ''' matching rows are returned rather than only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtOPERATOR

        Dim dtReturn As clsDtOPERATOR

        Try
            Dim strWhere As System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            strWhere = New System.Collections.Generic.List(Of String)
            ' first build the WHERE clause
            strSelect = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' now let's read the row
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dtReturn = New clsDtOPERATOR
                        daSelect.Fill(dtReturn)
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dtReturn

    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtOPERATOR

        Dim dtReturn As clsDtOPERATOR

        Try
            Dim strWhere As System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            strWhere = New System.Collections.Generic.List(Of String)
            ' first build the WHERE clause
            strSelect = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If
            ' The order of the parameters in the array sets the order of the AND terms but not the
            ' order of the rows; only this clause sets row order.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            ' now let's read the row
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dtReturn = New clsDtOPERATOR
                        daSelect.Fill(dtReturn)
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dtReturn

    End Function

#End Region
#Region " Read the table as a data table with passed primary key information "
    ' read all fields from the table into a typed datatable

    Friend Shared Function GetDataTable(ByVal shtfldOperatorCode As Short) As clsDtOPERATOR

        ' Filters by code but returns a table rather than a row: zero or more rows whose
        ' fldOperatorCode equals the argument. A caller tests Rows.Count instead of comparing with
        ' Nothing.
        Dim dtReturn As clsDtOPERATOR

        Try
            Dim strSelect As String = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode"
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    cmSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dtReturn = New clsDtOPERATOR
                        daSelect.Fill(dtReturn)
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dtReturn

    End Function

    ' read all fields from the table into a typed datatable

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal shtfldOperatorCode As Short) As clsDtOPERATOR

        ' The fixed code WHERE comes before the checked ORDER BY in one literal, so the sort only
        ' changes the result when more than one row shares the code.
        Dim dtReturn As clsDtOPERATOR

        Try
            Dim strSelect As String = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    cmSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dtReturn = New clsDtOPERATOR
                        daSelect.Fill(dtReturn)
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataTable: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dtReturn

    End Function

#End Region
#Region " Read a dataset from the table based on any WHERE criteria passed "

    ''' <summary>
    ''' Same unfiltered read as GetDataTable, but the rows are placed in a typed dataset rather than
    ''' a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsOPERATOR

        Dim dsReturn As clsDsOPERATOR

        Try
            Dim strSelect As String = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dsReturn = New clsDsOPERATOR
                        ' The source table name 'OPERATOR' makes Fill put the rows into the
                        ' dataset table of that name, creating that table if the dataset lacks it.
                        ' Any other name would leave an existing OPERATOR table empty and put the
                        ' rows in a new table.
                        daSelect.Fill(dsReturn, "OPERATOR")
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dsReturn

    End Function

    ''' <summary>
    ''' Sorted dataset read; the ORDER BY text passes CheckOrderBy before the query runs, and a
    ''' rejection arrives wrapped by the Catch.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsOPERATOR

        Dim dsReturn As clsDsOPERATOR

        Try
            Dim strSelect As String = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] ORDER BY " & CheckOrderBy(strOrderBy)
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dsReturn = New clsDsOPERATOR
                        daSelect.Fill(dsReturn, "OPERATOR")
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dsReturn

    End Function

    ''' <summary>
    ''' Dataset form of the = filter. It uses the same WHERE building and the same leading '@' rule
    ''' as the parameter form of GetDataTable, and places the rows in the dataset's OPERATOR table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsOPERATOR

        Dim dsReturn As clsDsOPERATOR

        Try
            Dim strWhere As System.Collections.Generic.List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            strWhere = New System.Collections.Generic.List(Of String)
            ' first build the WHERE clause
            strSelect = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' now let's read the row
            Using cnContext As New SqlConnection(g_strConnectionString)
                cnContext.Open()
                Using cmSelect As New SqlCommand(strSelect, cnContext)
                    cmSelect.Parameters.AddRange(aspParams)
                    Using daSelect As New SqlDataAdapter(cmSelect)
                        dsReturn = New clsDsOPERATOR
                        daSelect.Fill(dsReturn, "OPERATOR")
                    End Using
                End Using
                cnContext.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' do not report this one
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbOPERATOR.GetDataSet: Error retrieving data from table ""OPERATOR"": " & ex.Message, ex)
        End Try
        Return dsReturn

    End Function

#End Region

    ' only column names with an optional sort direction may form the ORDER BY clause
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The pattern accepts one or more comma-separated column references made only of letters,
        ' digits, underscores, dots and square brackets. Each may be followed by ASC or DESC in
        ' any case, with whitespace around the parts. 'fldOperatorName desc, [fldOperatorCode]'
        ' passes, while an empty string, 'fldOperatorCode + 1', or text with quotes, semicolons or
        ' parentheses fails. The Nothing test comes first because Regex.IsMatch throws on a null
        ' input.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)
        End If
        ' The input is returned unchanged, surrounding whitespace included, so the query embeds
        ' exactly the text that was checked.
        Return strOrderBy
    End Function

#End Region
End Class ' clsDbOPERATOR
