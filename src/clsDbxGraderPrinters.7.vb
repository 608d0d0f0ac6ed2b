Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxGraderPrinters

#Region " Public Methods "

    ''' <summary>
    ''' Returns a DataSet containing all records from the xGraderPrinters table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) _
            As clsDsxGraderPrinters

        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String

            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters]"

            ' When the connection has a pending transaction, the command must be given it or
            ' execution fails. Pass Nothing only when no transaction is open. Fill opens a closed
            ' connection itself and closes it again afterwards.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    ' The source table name must match the typed DataSet's table so rows load into
                    ' its typed table. Fill creates a separate untyped table when the name does
                    ' not match.
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged so it is not reported as a data error.
            Throw

        Catch exp As Exception
            ' The original exception is kept as InnerException. Callers see only
            ' ApplicationException from this class.
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        ' dstData is assigned only inside the Using block. Every failure path throws, so this line
        ' is reached only after a successful Fill.
        Return dstData

    End Function

    ''' <summary>
    ''' Returns a sorted DataSet containing all records from the xGraderPrinters table.
    ''' The DataSet is sorted by the SQL order by clause
    ''' given in the <paramref name="strOrderBy" /> parameter.  Do not include the words
    ''' "order by" in the order by parameter.
    ''' </summary>
    ''' <param name="strOrderBy">The string containing the "order by" clause.  DO NOT
    ''' include the terms "order by" in the string.</param>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) _
            As clsDsxGraderPrinters

        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String

            ' Same column list as GetDataSet, followed by the caller's ORDER BY list.
            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters] " & _
                "ORDER BY " & strOrderBy

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns a DataSet containing records from the xGraderPrinters table for each record
    ''' whose column values match the given parameters.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    ''' <param name="aspParams">The SqlParameter objects used as filter criteria.  All string
    ''' parameters will use the '=' SQL operator in the comparison for equality, therefore, 
    ''' do not include any wildcard characters in the parameter value.  If you need to
    ''' select records using wildcards, use the DataSet GetDataSetLike and GetDataSetLikeSort
    ''' methods.</param>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsxGraderPrinters

        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String
            Dim aColumnNames As List(Of String) = New List(Of String)
            Dim spParam As SqlParameter

            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters]"

            For Each spParam In aspParams

                ' The check runs before any SQL is built. The ApplicationException thrown here is
                ' caught by the outer Catch, so the caller receives it wrapped inside a second
                ' ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                ' The column name is the parameter name with its '@' removed, so every parameter
                ' must be named after a real column of xGraderPrinters. For example,
                ' "@LeftBayLotNo" produces the condition "[LeftBayLotNo] = @LeftBayLotNo".
                aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                    "] = " & spParam.ParameterName)

            Next

            ' With no parameters the ParamArray is an empty array, no WHERE clause is added and
            ' every row is returned. Passing Nothing instead of omitting the parameters fails in
            ' the loop and is reported as a retrieval error.
            If aColumnNames.Count > 0 Then
                ' Conditions are combined with AND, so a row must satisfy all of them. For
                ' example, two parameters give "WHERE [LeftBayNo] = @LeftBayNo AND [IsActive] =
                ' @IsActive".
                strSQL += " WHERE " & Join(aColumnNames.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' A SqlParameter can belong to only one command's collection at a time, so callers
                ' should build fresh parameter objects for each call rather than reuse ones
                ' already added to another command.
                cmdToExecute.Parameters.AddRange(aspParams)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns a sorted DataSet containing records from the xGraderPrinters table for
    ''' each record whose column values match the given parameters.
    ''' The DataSet is sorted by the SQL order by clause
    ''' given in the <paramref name="strOrderBy" /> parameter.  Do not include the words
    ''' "order by" in the order by parameter.
    ''' </summary>
    ''' <param name="strOrderBy">The string containing the "order by" clause.  DO NOT
    ''' include the terms "order by" in the string.</param>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    ''' <param name="aspParams">The SqlParameter objects used as filter criteria.  All string
    ''' parameters will use the '=' SQL operator in the comparison for equality, therefore, 
    ''' do not include any wildcard characters in the parameter value.  If you need to
    ''' select records using wildcards, use the DataSet GetDataSetLike and GetDataSetLikeSort
    ''' methods.</param>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsxGraderPrinters

        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String
            Dim aColumnNames As List(Of String) = New List(Of String)
            Dim spParam As SqlParameter

            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters]"

            For Each spParam In aspParams

                ' Same rule as in GetDataSet: every parameter name must start with '@' and name a
                ' column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                    "] = " & spParam.ParameterName)

            Next

            ' No parameters means no WHERE clause, so all rows are returned in the requested
            ' order.
            If aColumnNames.Count > 0 Then
                strSQL += " WHERE " & Join(aColumnNames.ToArray, " AND ")
            End If

            ' strOrderBy is appended as given and must be a valid column list such as
            ' "[GraderPrinterNo] DESC". An empty string leaves "ORDER BY" with no columns, and the
            ' resulting server error is reported as a retrieval error.
            strSQL += " ORDER BY " & strOrderBy

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns a DataSet containing records from the xGraderPrinters table for each record
    ''' whose column values match the given parameters.  String parameters use the Sql LIKE
    ''' operator in the comparison, allowing the use of the '%' and '_' wildcard
    ''' characters.  Non-string parameters are compared for equality using the standard
    ''' '=' operator.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    ''' <param name="aspParams">The SqlParameter objects used as filter criteria.  All string
    ''' parameters will use the 'LIKE' SQL operator in the comparison for equality, therefore, 
    ''' include any wildcard characters in the parameter value as necessary.</param>
    Friend Shared Function GetDataSetLike( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsxGraderPrinters

        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String
            Dim aColumnNames As List(Of String) = New List(Of String)
            Dim spParam As SqlParameter

            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters]"

            ' Same naming rule as in GetDataSet. Only the comparison operator differs per
            ' parameter.
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                ' The choice follows the runtime type of Value, not the parameter's SqlDbType.
                ' Only a System.String value gets LIKE; a Char, a SqlString, Nothing or DBNull
                ' gets '='. With a DBNull value the condition "= @name" matches no rows under
                ' standard SQL null comparison.
                If TypeOf spParam.Value Is String Then
                    ' A string value without '%' or '_' behaves like equality, so plain strings
                    ' still work here. For example, "A1%" matches "A1" and "A10", while "A1"
                    ' matches only "A1".
                    aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                        "] = " & spParam.ParameterName)
                End If

            Next

            If aColumnNames.Count > 0 Then
                strSQL += " WHERE " & Join(aColumnNames.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns a sorted DataSet containing records from the xGraderPrinters table for
    ''' each record whose column values match the given parameters.  String parameters use
    ''' the Sql LIKE operator in the comparison, allowing the use of the '%' and '_' wildcard
    ''' characters.  Non-string parameters are compared for equality using the standard
    ''' '=' operator.  The DataSet is sorted by the SQL order by clause
    ''' given in the <paramref name="strOrderBy" /> parameter.  Do not include the words
    ''' "order by" in the order by parameter.
    ''' </summary>
    ''' <param name="strOrderBy">The string containing the "order by" clause.  DO NOT
    ''' include the terms "order by" in the string.</param>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    ''' <param name="aspParams">The SqlParameter objects used as filter criteria.   All string
    ''' parameters will use the 'LIKE' SQL operator in the comparison for equality, therefore, 
    ''' include any wildcard characters in the parameter value as necessary.</param>
    Friend Shared Function GetDataSetLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsxGraderPrinters

        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String
            Dim aColumnNames As List(Of String) = New List(Of String)
            Dim spParam As SqlParameter

            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters]"

            ' Same naming rule as in GetDataSet. String values are compared with LIKE and all
            ' other values with '='.
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                        "] = " & spParam.ParameterName)
                End If

            Next

            If aColumnNames.Count > 0 Then
                strSQL += " WHERE " & Join(aColumnNames.ToArray, " AND ")
            End If

            ' The ORDER BY clause comes after the WHERE clause. strOrderBy is appended as given,
            ' as in GetDataSetSort.
            strSQL += " ORDER BY " & strOrderBy

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns a DataSet containing the record from the xGraderPrinters table that matches
    ''' the supplied primary key value(s).
    ''' </summary>
    ''' <param name="intGraderPrinterID">Column value used as query filter.</param>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intGraderPrinterID As Int32) As clsDsxGraderPrinters

        ' An ID with no matching row yields an empty table, not Nothing and not an exception.
        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String


            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters] " & _
                "WHERE [GraderPrinterID] = @GraderPrinterID"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' AddWithValue infers the SQL type from the Int32 argument, so the ID is sent as
                ' an int.
                cmdToExecute.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns a DataSet containing one record from the xGraderPrinters table corresponding
    ''' to the given primary key value(s) for the record.
    ''' </summary>
    ''' <param name="intGraderPrinterID">Column value used as query filter.</param>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    Friend Shared Function GetRecord( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intGraderPrinterID As Int32) As clsDsxGraderPrinters

        ' Runs the same query as the ID overload of GetDataSet.
        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String


            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters] " & _
                "WHERE [GraderPrinterID] = @GraderPrinterID"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetRecord: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns a DataSet containing records from the xGraderPrinters table corresponding
    ''' to the given values.  The column values within the record must match all the given
    ''' parameters in order for the record to be returned.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    ''' <param name="aspParams">An array of SqlParameter objects used as filter criteria.  All
    ''' string parameters will use the '=' SQL operator in the comparison for equality,
    ''' therefore do not include any wildcard characters in the parameter value.  If you
    ''' need to select records using wildcards, use the DataSet GetDataSetLike and
    ''' GetDataSetLikeSort methods.</param>
    Friend Shared Function GetRecord( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters

        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String
            Dim aColumnNames As List(Of String) = New List(Of String)
            Dim spParam As SqlParameter

            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters]"

            ' Same naming rule as in GetDataSet. The result may hold several rows when the filters
            ' are not a key.
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                ' All values, strings included, are compared with '='. Use GetRecordLike to match
                ' with wildcards.
                aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                    "] = " & spParam.ParameterName)

            Next

            If aColumnNames.Count > 0 Then
                strSQL += " WHERE " & Join(aColumnNames.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetRecord: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Returns a DataSet containing records from the xGraderPrinters table corresponding
    ''' to the given values.  The column values within the record must match all the given
    ''' parameters in order for the record to be returned.  String parameters use
    ''' the Sql LIKE operator in the comparison, allowing the use of the '%' and '_' wildcard
    ''' characters.  Non-string parameters are compared for equality using the standard
    ''' '=' operator.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    ''' <param name="aspParams">An array of SqlParameter objects used as filter criteria.  All
    ''' string parameters will use the 'LIKE' SQL operator in the comparison for equality,
    ''' therefore include any wildcard characters in the parameter value as necessary.</param>
    Friend Shared Function GetRecordLike( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters

        Dim dstData As clsDsxGraderPrinters

        Try

            Dim strSQL As String
            Dim aColumnNames As List(Of String) = New List(Of String)
            Dim spParam As SqlParameter

            strSQL = "SELECT " & _
                "[GraderPrinterID], " & _
                "[GraderPrinterNo], " & _
                "[GraderPrinterIPAddress], " & _
                "[LeftBayNo], " & _
                "[LeftBayProductCode], " & _
                "[LeftBayFieldID], " & _
                "[LeftBayGrowerID], " & _
                "[LeftBayVendorID], " & _
                "[LeftBayLotNo], " & _
                "[LeftBayLabelName], " & _
                "[RightBayNo], " & _
                "[RightBayProductCode], " & _
                "[RightBayFieldID], " & _
                "[RightBayGrowerID], " & _
                "[RightBayVendorID], " & _
                "[RightBayLotNo], " & _
                "[RightBayLabelName], " & _
                "[IsActive] " & _
                "FROM [xGraderPrinters]"

            ' Same naming rule as in GetDataSetLike. String values are compared with LIKE and may
            ' return several rows.
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    aColumnNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & _
                        "] = " & spParam.ParameterName)
                End If

            Next

            If aColumnNames.Count > 0 Then
                strSQL += " WHERE " & Join(aColumnNames.ToArray, " AND ")
            End If

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddRange(aspParams)

                Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    dstData = New clsDsxGraderPrinters()
                    adpAdapter.Fill(dstData, "xGraderPrinters")

                End Using 'adpAdapter

            End Using 'cmdToExecute

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetRecord: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dstData

    End Function

    ''' <summary>
    ''' Deletes the record from the xGraderPrinters table that matches the given primary key
    ''' value(s).  This method opens a new connection, performs the delete operation
    ''' and then closes the connection.  Note: This method does not process child records.
    ''' </summary>
    ''' <param name="intGraderPrinterID">Column value used as delete filter.</param>
    Friend Shared Sub Delete( _
            ByVal intGraderPrinterID As Int32)

        Try

            Dim strSQL As String

            ' Deletes only this row. Other tables are not touched.
            strSQL = "DELETE FROM [xGraderPrinters] " & _
                "WHERE [GraderPrinterID] = @GraderPrinterID"

            Using cnConnection As SqlConnection = New SqlConnection(g_strConnectionString)

                ' Using closes the connection on failure as well as on success.
                cnConnection.Open()

                Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, cnConnection)

                    cmdToExecute.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

                    ' The affected-row count is not checked, so a missing ID deletes nothing and
                    ' raises no error.
                    cmdToExecute.ExecuteNonQuery()

                End Using

                cnConnection.Close()

            End Using

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.Delete: " & _
                "Error deleting data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the records from the xGraderPrinters table that matches the given primary key
    ''' value(s).  Use this method if you have an open connection that you wish this method
    ''' to reuse.  This method does $not$ close the connection.
    '''
    ''' Note: This method does not process child records.
    ''' </summary>
    ''' <param name="intGraderPrinterID">Column value used as delete filter.</param>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    Friend Shared Sub Delete( _
            ByVal scConnection As SqlConnection, _
            ByVal intGraderPrinterID As Int32)

        Try

            Dim strSQL As String

            strSQL = "DELETE FROM [xGraderPrinters] " & _
                "WHERE [GraderPrinterID] = @GraderPrinterID"

            ' The caller owns the connection. It must already be open, because ExecuteNonQuery
            ' does not open it, and it must have no pending transaction; otherwise use the
            ' transaction overload.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                cmdToExecute.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

                ' As with the other overloads, a missing ID deletes nothing and raises no error.
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.Delete: " & _
                "Error deleting data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the record(s) from the xGraderPrinters table that matches the given primary
    ''' key value(s).  Use this method if you wish to perform this operation within the
    ''' scope of a SqlTransaction that you've already opened.  This method does $not$
    ''' commit or rollback the transaction.
    ''' Note: This method does not process child records.
    ''' </summary>
    ''' <param name="intGraderPrinterID">Column value used as delete filter.</param>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use.</param>
    Friend Shared Sub Delete( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intGraderPrinterID As Int32)

        Try

            Dim strSQL As String

            strSQL = "DELETE FROM [xGraderPrinters] " & _
                "WHERE [GraderPrinterID] = @GraderPrinterID"

            ' The command is enlisted in the caller's transaction. On failure the exception is
            ' wrapped and the transaction is left for the caller to roll back.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                cmdToExecute.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)

                ' The affected-row count is not checked, so a missing ID is not an error.
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exp As System.Threading.ThreadAbortException

            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.Delete: " & _
                "Error deleting data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

    End Sub

    ''' <summary>
    ''' Returns all active printers in a plain DataTable, using a new connection of its own.
    ''' </summary>
    Friend Shared Function GetGraderPrinters() As DataTable

        Dim dt As DataTable

        Try

            Dim strSQL As String

            ' g.* returns whatever columns the table currently has, so this DataTable's columns
            ' follow the database schema rather than the typed DataSet.
            strSQL = "SELECT g.* FROM [xGraderPrinters] as g"

            strSQL += " WHERE g.[IsActive] =1"

            ' Sorting by length first puts digit strings in numeric order. "2" sorts before "10"
            ' because it is shorter, whereas a plain text sort would place "10" ahead of "2".
            strSQL += " ORDER BY LEN(g.[GraderPrinterNo]), g.[GraderPrinterNo]"

            Using ConnectionDB As SqlConnection = New SqlConnection(g_strConnectionString)

                ' The connection belongs to this method, so the query runs outside any caller's
                ' transaction.
                ConnectionDB.Open()

                Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, ConnectionDB)

                    Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                        dt = New DataTable("xGraderPrinters")
                        adpAdapter.Fill(dt)

                    End Using 'adpAdapter

                End Using 'cmdToExecute

                ' Called within the Using block; the connection is also released on failure when
                ' the block is left.
                ConnectionDB.Close()

            End Using 'ConnectionDB

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetGraderPrinters: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Looks up one active printer by ID on a new connection, outside any caller's transaction.
    ''' </summary>
    Friend Shared Function GetGraderPrintersByID(ByVal intGraderPrinterID As Int32) As DataTable

        Dim dt As DataTable

        Try

            Dim strSQL As String

            ' Only four columns are returned; the bay columns are left out. A printer whose
            ' IsActive is not 1 yields an empty table even when the ID exists.
            strSQL = "SELECT g.[GraderPrinterID], g.[GraderPrinterNo], g.[GraderPrinterIPAddress], g.[IsActive] FROM [xGraderPrinters] AS g"
            strSQL += " WHERE g.[GraderPrinterID] = @GraderPrinterID AND g.[IsActive] =1"

            Using ConnectionDB As SqlConnection = New SqlConnection(g_strConnectionString)

                ConnectionDB.Open()

                Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, ConnectionDB)
                    ' CObj selects the constructor that takes a value, so the ID is bound as the
                    ' parameter value and not as a SqlDbType.
                    cmdToExecute.Parameters.Add(New SqlParameter("@GraderPrinterID", CObj(intGraderPrinterID)))

                    Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                        dt = New DataTable("xGraderPrinters")
                        adpAdapter.Fill(dt)

                    End Using 'adpAdapter

                End Using 'cmdToExecute

                ConnectionDB.Close()

            End Using 'ConnectionDB

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetGraderPrinters: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Finds printers whose GraderPrinterNo contains strPrinterName. By default only active
    ''' printers are returned, ordered as in GetGraderPrinters.
    ''' </summary>
    Friend Shared Function GetGraderPrintersByName(ByVal strPrinterName As String, Optional ByVal blnGetActiveOnly As Boolean = True) As DataTable

        Dim dt As DataTable

        Try

            Dim strSQL As String

            strSQL = "SELECT [GraderPrinterID], [GraderPrinterNo], [GraderPrinterIPAddress], [IsActive] FROM [xGraderPrinters]"
            strSQL += " WHERE [GraderPrinterNo] LIKE @GraderPrinterNo"

            If blnGetActiveOnly Then
                ' When blnGetActiveOnly is False, inactive printers are included as well.
                strSQL += " AND [IsActive] =1"
            End If

            ' Same length-then-value ordering as GetGraderPrinters, so "2" comes before "10".
            strSQL += " ORDER BY LEN([GraderPrinterNo]), [GraderPrinterNo]"

            Using ConnectionDB As SqlConnection = New SqlConnection(g_strConnectionString)

                ConnectionDB.Open()

                Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, ConnectionDB)
                    ' The name is wrapped in '%' so it matches anywhere in GraderPrinterNo. For
                    ' example, "3" matches "3", "13" and "30". Any '%' or '_' already in
                    ' strPrinterName still acts as a wildcard. An empty name or Nothing gives
                    ' "%%", which matches every non-null GraderPrinterNo.
                    cmdToExecute.Parameters.Add(New SqlParameter("@GraderPrinterNo", CObj("%" & strPrinterName & "%")))

                    Using adpAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                        dt = New DataTable("xGraderPrinters")
                        adpAdapter.Fill(dt)

                    End Using 'adpAdapter

                End Using 'cmdToExecute

                ConnectionDB.Close()

            End Using 'ConnectionDB

        Catch exp As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetGraderPrinters: " & _
                "Error retrieving data from table ""xGraderPrinters"": " & _
                exp.Message, _
                exp)
        End Try

        Return dt

    End Function

#End Region

End Class
