Option Explicit On
Option Strict On

Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxGraderPrinters

#Region "Methods - Get Data"

    '============================
    ' Get Typed Datatable
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table into a typed datatable
    '''</summary>
    '''<returns>Datatable with all the records from the view or table</returns>
    '''<remarks>The list is not sorted</remarks>
    Friend Shared Function GetDataTable() As clsDtxGraderPrinters
        Try
            ' The column list must stay in step with the typed table. Fill matches columns by
            ' name, and a selected column that the typed table lacks is added to it as an extra
            ' untyped column.
            Dim strSQL As String

            ' Build the SQL string
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Create the objects
            Using cnSQL As New SqlConnection(g_strConnectionString)
                ' The connection is opened before Fill, so Fill leaves it open afterwards. The
                ' Using block closes it even when Fill throws.
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Datatable
                        GetDataTable = New clsDtxGraderPrinters
                        ' Fill runs inside the Try, so a failure reaches the caller as an
                        ' ApplicationException wrapping the SQL error. The caller never receives a
                        ' partly filled table.
                        adpSQL.Fill(GetDataTable)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            ' An abort is rethrown unchanged so callers do not see it as a data error. The runtime
            ' would raise it again at the end of the catch in any case.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException. Its message is also copied into
            ' the text for logs that show only Message.
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' GetDataTableSort
    '============================
    '''<summary>
    ''' Retrieves the data from the the view or table into a typed datatable sorted as indicated
    '''</summary>
    '''<param name="strOrderBy">List of database columns to sort by</param>
    '''<returns>Datatable with all the records from the view or table</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxGraderPrinters
        Try
            ' strOrderBy is placed into the SQL text exactly as given, so it must be a valid ORDER
            ' BY list such as "[GraderPrinterNo], [LeftBayNo] DESC". An empty or Nothing value
            ' leaves "ORDER BY" with nothing after it, and the resulting syntax error surfaces as
            ' ApplicationException.
            Dim strSQL As String

            ' Build the SQL string
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters] " _
                   & "ORDER BY " & strOrderBy

            ' Create the objects
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Datatable
                        GetDataTableSort = New clsDtxGraderPrinters
                        ' The typed table keeps the row order returned by the ORDER BY.
                        adpSQL.Fill(GetDataTableSort)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' Get Typed Datatable
    ' Filtered by parameters
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table list into a typed datatable searching for the parameter values
    '''</summary>
    '''<param name="aspParams">
    ''' Array of parameters and values to search
    ''' Include the parameter name as it appears in the WHERE
    ''' i.e. New SqlParameter("@ColumnName", Value)
    '''</param>
    '''<returns>Datatable with all the records from the view or table</returns>
    '''<remarks>This list is not sorted</remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPrinters
        Try
            Dim strSQL As String
            ' A Nothing element in aspParams fails when its ParameterName is read, and the failure
            ' is reported as ApplicationException like any other error.
            Dim aspParam As SqlParameter
            Dim listWhere As New List(Of String)

            ' Build the SQL select and where strings
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Build the SQL Where string
            For Each aspParam In aspParams
                ' Parameter name must be pass starting with '@'
                If Not aspParam.ParameterName.StartsWith("@") Then
                    ' Without the leading '@', the name written after the "=" would be read by SQL
                    ' Server as a column name. The condition would then compare a column with
                    ' itself instead of filtering by the value, so the name is rejected before any
                    ' SQL runs.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Trim strips every leading and trailing '@', so "@LotNo" becomes the clause
                ' "[LotNo] = @LotNo". The parameter name, minus its '@', must therefore be a
                ' column of xGraderPrinters, or the query fails with an invalid column error.
                listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
            Next aspParam
            ' With an empty parameter list the WHERE is left out and every row of the table comes
            ' back.
            If listWhere.Count > 0 Then
                ' For example, the parameters "@LeftBayNo" and "@IsActive" give " WHERE
                ' [LeftBayNo] = @LeftBayNo AND [IsActive] = @IsActive". Every condition must hold
                ' for a row to be returned.
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    ' The caller's own SqlParameter objects are attached here. A SqlParameter can
                    ' belong to only one command's parameter collection, so each call needs fresh
                    ' instances rather than ones already passed to an earlier call.
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Datatable
                        GetDataTable = New clsDtxGraderPrinters
                        adpSQL.Fill(GetDataTable)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' GetDataTableSort
    ' Filtered by parameters
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table into a typed datatable searching for the parameter values
    ''' </summary>
    '''<param name="strOrderBy">List of database columns to sort by</param>
    '''<param name="aspParams">
    ''' Array of parameters and values to search
    ''' Include the parameter name as it appears in the WHERE
    ''' i.e. New SqlParameter("@ColumnName", Value)
    '''</param>
    '''<returns>Datatable with all the records from the view or table</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPrinters
        Try
            Dim strSQL As String
            ' The same rules apply as in the unsorted version: every name needs a leading '@' and
            ' must match a column name once the '@' is removed.
            Dim aspParam As SqlParameter
            Dim listWhere As New List(Of String)

            ' Build the SQL select and where strings
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Build the SQL Where string
            For Each aspParam In aspParams
                ' Parameter name must be pass starting with '@'
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
            Next aspParam
            ' The filter is finished before the ORDER BY is appended, because SQL Server requires
            ' WHERE to come before ORDER BY.
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If

            ' Build the SQL ORDER BY string
            strSQL &= " ORDER BY " & strOrderBy

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    ' Each SqlParameter needs a fresh instance per call, since a parameter cannot
                    ' sit in two commands' collections.
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Datatable
                        GetDataTableSort = New clsDtxGraderPrinters
                        adpSQL.Fill(GetDataTableSort)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' Get Typed Datatable
    ' Filtered by parameters - LIKE
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table list into a typed datatable searching for the parameter values
    '''</summary>
    '''<param name="aspParams">
    ''' Array of parameters and values to search
    ''' Include the parameter name as it appears in the WHERE
    ''' i.e. New SqlParameter("@ColumnName", Value)
    '''</param>
    '''<returns>Datatable with all the records from the view or table</returns>
    '''<remarks>This list is not sorted. Wildcard search is available for string values.</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPrinters
        Try
            Dim strSQL As String
            Dim aspParam As SqlParameter
            Dim listWhere As New List(Of String)

            ' Build the SQL select and where strings
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Build the SQL Where string
            For Each aspParam In aspParams
                ' Parameter name must be pass starting with '@'
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Only String values are matched with LIKE, so '%' and '_' inside them act as
                ' wildcards. For example, "AB%" matches every value starting with "AB". A string
                ' without wildcards matches only that exact text.
                If TypeOf aspParam.Value Is String Then
                    listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Numbers, dates, booleans and DBNull.Value all take the "=" branch. "= NULL"
                    ' is never true under the ANSI_NULLS setting that SqlClient connections use,
                    ' so a DBNull parameter returns no rows.
                    listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Datatable
                        GetDataTableLike = New clsDtxGraderPrinters
                        adpSQL.Fill(GetDataTableLike)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' GetDataTableLikeSort
    ' Filtered by parameters - LIKE
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table into a typed datatable searching for the parameter values
    ''' </summary>
    '''<param name="strOrderBy">List of database columns to sort by</param>
    '''<param name="aspParams">
    ''' Array of parameters and values to search
    ''' Include the parameter name as it appears in the WHERE
    ''' i.e. New SqlParameter("@ColumnName", Value)
    '''</param>
    '''<returns>Datatable with all the records from the view or table</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxGraderPrinters
        Try
            Dim strSQL As String
            ' strOrderBy follows the same rules as GetDataTableSort: it is inserted verbatim and
            ' must not be empty.
            Dim aspParam As SqlParameter
            Dim listWhere As New List(Of String)

            ' Build the SQL select and where strings
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Build the SQL Where string
            For Each aspParam In aspParams
                ' Parameter name must be pass starting with '@'
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' As in GetDataTableLike, only String values get LIKE, with '%' and '_' working as
                ' wildcards. All other value types are matched with "=".
                If TypeOf aspParam.Value Is String Then
                    listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' A DBNull.Value parameter ends up here and matches no rows, since "= NULL" is
                    ' never true.
                    listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam
            ' The WHERE is built completely before the ORDER BY text is appended after it.
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If

            ' Build the SQL ORDER BY string
            strSQL &= " ORDER BY " & strOrderBy

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Datatable
                        GetDataTableLikeSort = New clsDtxGraderPrinters
                        adpSQL.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' GetDataTable
    ' By PK
    '============================
    '''<summary>
    ''' Retrieves a record based on the Primary Key or unique key
    ''' </summary>
    '''<param name="intGraderPrinterID">Primary key field</param>
    '''<returns>Datatable with the records from the view or table</returns>
    '''<remarks>This list is not sorted</remarks>
    Friend Shared Function GetDataTable(ByVal intGraderPrinterID As Integer) As clsDtxGraderPrinters
        Try
            Dim strSQL As String

            ' Build the SQL string
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters] " _
                   & "WHERE [GraderPrinterID] = @GraderPrinterID"

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    ' AddWithValue infers SqlDbType.Int from the Integer argument. The name must
                    ' match the @GraderPrinterID placeholder in the WHERE text exactly.
                    cmdSQL.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' If no row has this ID, the returned table is empty rather than Nothing.
                        GetDataTable = New clsDtxGraderPrinters()
                        adpSQL.Fill(GetDataTable)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    '============================
    ' GetDataTableSort
    ' By PK
    '============================
    '''<summary>
    ''' Retrieves a record based on the Primary Key or unique key
    ''' </summary>
    '''<param name="strOrderBy">List of database columns to sort by</param>
    '''<param name="intGraderPrinterID">Primary key field</param>
    '''<returns>Datatable with the records from the view or table</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal intGraderPrinterID As Integer) As clsDtxGraderPrinters
        Try
            Dim strSQL As String

            ' Build the SQL string
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters] " _
                   & "WHERE [GraderPrinterID] = @GraderPrinterID " _
                   & "ORDER BY " & strOrderBy

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    ' The ID goes in as a parameter, while strOrderBy is still inserted into the
                    ' SQL text as written.
                    cmdSQL.Parameters.AddWithValue("@GraderPrinterID", intGraderPrinterID)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Sorting applies only to the rows that carry this ID.
                        GetDataTableSort = New clsDtxGraderPrinters()
                        adpSQL.Fill(GetDataTableSort)
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataTable: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' Get Data Set
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table into a typed dataset
    '''</summary>
    '''<returns>Dataset with all the records from the view or table</returns>
    '''<remarks>This list is not sorted</remarks>
    Friend Shared Function GetDataSet() As clsDsxGraderPrinters
        Try
            Dim strSQL As String

            ' Build the SQL string
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Create the objects
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Dataset
                        GetDataSet = New clsDsxGraderPrinters
                        ' The name "xGraderPrinters" routes the rows into the typed dataset's
                        ' table of that name. A name the dataset lacks would make Fill create a
                        ' new untyped table, leaving the typed one empty.
                        adpSQL.Fill(GetDataSet, "xGraderPrinters")
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' GetDataSetSort
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table into a typed dataset sorted as indicated
    '''</summary>
    '''<param name="strOrderBy">List of database columns to sort by</param>
    '''<returns>Dataset with all the records from the view or table</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxGraderPrinters
        ' strOrderBy must be a non-empty, valid ORDER BY list, because it is concatenated into the
        ' SQL as is.
        Try
            Dim strSQL As String

            ' Build the SQL string
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters] " _
                   & "ORDER BY " & strOrderBy

            ' Create the objects
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Dataset
                        GetDataSetSort = New clsDsxGraderPrinters
                        ' The table name must stay "xGraderPrinters" so the sorted rows land in
                        ' the typed table.
                        adpSQL.Fill(GetDataSetSort, "xGraderPrinters")
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' Get Data Set
    ' Filtered by parameters
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table list into a typed dataset searching for the parameter values
    '''</summary>
    '''<param name="aspParams">
    ''' Array of parameters and values to search
    ''' Include the parameter name as it appears in the WHERE
    ''' i.e. New SqlParameter("@ColumnName", Value)
    '''</param>
    '''<returns>Dataset with all the records from the view or table</returns>
    '''<remarks>This list is not sorted</remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters
        Try
            Dim strSQL As String
            Dim aspParam As SqlParameter
            Dim listWhere As New List(Of String)

            ' Build the SQL select and where strings
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Build the SQL Where string
            For Each aspParam In aspParams
                ' Parameter name must be pass starting with '@'
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
            Next aspParam
            ' With no parameters the WHERE is left out and the dataset holds every row.
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    ' Fresh SqlParameter instances are needed for each call, since a parameter can
                    ' belong to only one command.
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Dataset
                        GetDataSet = New clsDsxGraderPrinters
                        ' The rows go into the typed "xGraderPrinters" table; any other name would
                        ' produce an extra untyped table.
                        adpSQL.Fill(GetDataSet, "xGraderPrinters")
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

    '============================
    ' GetDataSetSort
    ' Filtered by parameters
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table into a typed dataset sorted as indicated and
    ''' searching for the parameter values
    ''' </summary>
    '''<param name="strOrderBy">List of database columns to sort by</param>
    '''<param name="aspParams">
    ''' Array of parameters and values to search
    ''' Include the parameter name as it appears in the WHERE
    ''' i.e. New SqlParameter("@ColumnName", Value)
    '''</param>
    '''<returns>Dataset with all the records from the view or table</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters
        Try
            Dim strSQL As String
            Dim aspParam As SqlParameter
            Dim listWhere As New List(Of String)

            ' Build the SQL select and where strings
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Build the SQL Where string
            For Each aspParam In aspParams
                ' Parameter name must be pass starting with '@'
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
            Next aspParam
            ' The WHERE is completed before the ORDER BY is appended, as SQL Server requires.
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If

            ' Build the SQL ORDER BY string
            strSQL &= " ORDER BY " & strOrderBy

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Dataset
                        GetDataSetSort = New clsDsxGraderPrinters
                        ' The sorted rows fill the typed "xGraderPrinters" table in the order the
                        ' query returns them.
                        adpSQL.Fill(GetDataSetSort, "xGraderPrinters")
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function


    '============================
    ' Get Data Set
    ' Filtered by parameters - LIKE
    '============================
    '''<summary>
    ''' Retrieves the data from the view or table list into a typed dataset searching for the parameter values
    ''' </summary>
    '''<param name="aspParams">
    ''' Array of parameters and values to search
    ''' Include the parameter name as it appears in the WHERE
    ''' i.e. New SqlParameter("@ColumnName", Value)
    '''</param>
    '''<returns>Dataset with all the records from the view or table</returns>
    '''<remarks>This list is not sorted</remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxGraderPrinters
        Try
            Dim strSQL As String
            Dim aspParam As SqlParameter
            Dim listWhere As New List(Of String)

            ' Build the SQL select and where strings
            strSQL = "SELECT " _
                   & "[GraderPrinterID], " _
                   & "[GraderPrinterNo], " _
                   & "[GraderPrinterIPAddress], " _
                   & "[LeftBayNo], " _
                   & "[LeftBayProductCode], " _
                   & "[LeftBayFieldID], " _
                   & "[LeftBayGrowerID], " _
                   & "[LeftBayVendorID], " _
                   & "[LeftBayLotNo], " _
                   & "[LeftBayLabelName], " _
                   & "[RightBayNo], " _
                   & "[RightBayProductCode], " _
                   & "[RightBayFieldID], " _
                   & "[RightBayGrowerID], " _
                   & "[RightBayVendorID], " _
                   & "[RightBayLotNo], " _
                   & "[RightBayLabelName], " _
                   & "[IsActive] " _
                   & "FROM [xGraderPrinters]"

            ' Build the SQL Where string
            For Each aspParam In aspParams
                ' Parameter name must be pass starting with '@'
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' String values are matched with LIKE and all other types with "=", the same rule
                ' as GetDataTableLike.
                If TypeOf aspParam.Value Is String Then
                    listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' A DBNull.Value parameter lands here and matches no rows.
                    listWhere.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next aspParam
            If listWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If

            ' Create the objects, add the parameters and values, run the query
            Using cnSQL As New SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, cnSQL)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' Fill the Dataset
                        GetDataSetLike = New clsDsxGraderPrinters
                        ' The table name must match the typed dataset's table, or Fill adds a new
                        ' untyped one.
                        adpSQL.Fill(GetDataSetLike, "xGraderPrinters")
                    End Using
                End Using
                cnSQL.Close()
            End Using
        Catch eThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxGraderPrinters.GetDataSet: Error retrieving data from table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
