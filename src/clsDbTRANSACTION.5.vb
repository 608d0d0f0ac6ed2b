' Reads rows of the TRANSACTION table through SqlClient and returns them either as a
' clsDtTRANSACTION table or as the table named TRANSACTION inside a clsDsTRANSACTION. Every method
' selects the same fixed column list and may append a WHERE clause and an ORDER BY text. Each call
' then opens its own connection from g_strConnectionString, runs the query through a
' SqlDataAdapter and closes it, so calls share no connection or command. The SqlParameter
' overloads turn each parameter name into a column test, and the Like variants use LIKE for string
' values; the Long overloads filter on fldTransactionID alone. Failures other than thread aborts
' come back as an ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbTRANSACTION

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of Table TRANSACTION into a Datatable.
    ''' </summary>
    '''******************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbTRANSACTION.clsDtTRANSACTION
        ' Steps run in a fixed order: check and turn each parameter into a condition, add WHERE
        ' only when there is at least one condition, then add ORDER BY last, because SQL needs
        ' ORDER BY after WHERE.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            ' Holds one condition per parameter, in the order the arguments were passed; they are
            ' joined with AND, so a row must match every parameter.
            Dim arrWhere As New List(Of String)
            Dim objDtRns As clsDbTRANSACTION.clsDtTRANSACTION

            ' Fill matches these result column names against the columns of the returned table, so
            ' a column added here or in the table must carry the same name.
            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each spParam In aspParams
                ' This exception is thrown inside the Try, so the caller gets it wrapped again by
                ' the general Catch below, with the retrieval message put in front.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name, so "@fldBatchID" becomes
                ' "[fldBatchID] = @fldBatchID"; the parameter name after '@' must therefore be a
                ' real column name of TRANSACTION.
                arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters no WHERE is added and every row of the table is returned, in the
            ' requested order.
            If arrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(arrWhere.ToArray, " AND ")
            End If
            ' strOrderBy goes into the statement exactly as given, for example
            ' "fldTransactionDateTime DESC". An empty string leaves " ORDER BY " with nothing
            ' after it, which the server rejects; that comes back as the wrapped
            ' ApplicationException.
            strSelect &= " ORDER BY " & strOrderBy
            ' The connection lives only for this call; the Using blocks dispose the adapter, the
            ' command and the connection even when Fill throws.
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    ' The caller's parameter objects are attached as they are. A SqlParameter can
                    ' belong to only one parameter collection at a time, so these instances cannot
                    ' be added to another command while they are still attached here.
                    objCmRns.Parameters.AddRange(aspParams)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDtRns = New clsDbTRANSACTION.clsDtTRANSACTION
                        ' The table is new and empty, so it holds only this query's rows; when
                        ' nothing matches, an empty table is returned rather than Nothing.
                        objDaRns.Fill(objDtRns)
                    End Using
                End Using
                objCnRns.Close()
            End Using

            Return objDtRns

        Catch objException As System.Threading.ThreadAbortException
            ' A thread abort is passed on unchanged so that it is not hidden inside an
            ' ApplicationException.
            Throw
        Catch objException As Exception
            ' Any other failure, including a bad ORDER BY text or a wrong column name, is wrapped
            ' here, with the original exception kept as InnerException for diagnosis.
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of Table TRANSACTION into a Datatable.
    ''' </summary>
    '''******************************************************************************
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbTRANSACTION.clsDtTRANSACTION
        ' Works like the parameter filter of GetDataTableSort, except that string values are
        ' compared with LIKE and no ORDER BY is added, so rows come in whatever order the server
        ' returns them.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim arrWhere As New List(Of String)
            Dim objDtRns As clsDbTRANSACTION.clsDtTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of each parameter's Value, not on its
                ' SqlDbType. No wildcard is added here, so a caller who wants partial matches puts
                ' % or _ into the value itself, for example "AB%".
                If TypeOf spParam.Value Is String Then
                    arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including Nothing and DBNull, take the equality branch.
                    ' For example, @fldProductCode = "AB%" and @fldBatchID = 7 give "WHERE
                    ' [fldProductCode] LIKE @fldProductCode AND [fldBatchID] = @fldBatchID".
                    arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] = " & spParam.ParameterName)
                End If
            Next
            ' No parameters means no WHERE, so the whole table is read.
            If arrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(arrWhere.ToArray, " AND ")
            End If
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    ' The parameters attached here are the same objects whose names were written
                    ' into the statement, so the placeholders and the values stay paired by name.
                    objCmRns.Parameters.AddRange(aspParams)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDtRns = New clsDbTRANSACTION.clsDtTRANSACTION
                        objDaRns.Fill(objDtRns)
                    End Using
                End Using
                objCnRns.Close()
            End Using

            ' Returns an empty table when no row matches the conditions.
            Return objDtRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of Table TRANSACTION into a Datatable.
    ''' </summary>
    '''******************************************************************************
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbTRANSACTION.clsDtTRANSACTION
        ' Combines the LIKE and equality filtering of GetDataTableLike with the caller-supplied
        ' ORDER BY text of GetDataTableSort.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim arrWhere As New List(Of String)
            Dim objDtRns As clsDbTRANSACTION.clsDtTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values get LIKE and all others get "=". For example, @fldTrasnactionNote
                ' = "%late%" matches any note that contains "late".
                If TypeOf spParam.Value Is String Then
                    arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] LIKE " & spParam.ParameterName)
                Else
                    arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] = " & spParam.ParameterName)
                End If
            Next
            If arrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(arrWhere.ToArray, " AND ")
            End If
            ' ORDER BY is appended after the optional WHERE, so with no parameters the statement
            ' is the bare SELECT followed by the sort text.
            strSelect &= " ORDER BY " & strOrderBy
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    objCmRns.Parameters.AddRange(aspParams)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDtRns = New clsDbTRANSACTION.clsDtTRANSACTION
                        objDaRns.Fill(objDtRns)
                    End Using
                End Using
                objCnRns.Close()
            End Using

            Return objDtRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects a record of Table TRANSACTION to a Datatable.
    ''' </summary>
    '''******************************************************************************
    Friend Shared Function GetDataTable(ByVal lngfldTransactionID As Long) As clsDbTRANSACTION.clsDtTRANSACTION
        ' Reads the rows whose fldTransactionID equals the given value. The WHERE clause is fixed
        ' in the statement, so there is no parameter-name check as in the ParamArray overloads.
        Try
            Dim strSelect As String
            Dim objDtRns As clsDbTRANSACTION.clsDtTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID"
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    ' AddWithValue infers BigInt from the Long argument. The name must match the
                    ' @fldTransactionID placeholder written into the statement above.
                    objCmRns.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDtRns = New clsDbTRANSACTION.clsDtTRANSACTION
                        objDaRns.Fill(objDtRns)
                    End Using
                End Using
                objCnRns.Close()
            End Using

            ' The table holds the matching rows, or none if the id does not exist.
            Return objDtRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects  records of Table TRANSACTION into a Datatable.
    ''' </summary>
    '''******************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngfldTransactionID As Long) As clsDbTRANSACTION.clsDtTRANSACTION
        ' Same filter as GetDataTable(Long), with the sort text added. A call such as
        ' GetDataTableSort("fldBatchID", 5L) resolves to this overload rather than the ParamArray
        ' one.
        Try
            Dim strSelect As String
            Dim objDtRns As clsDbTRANSACTION.clsDtTRANSACTION

            ' The sort text is joined straight onto the statement after the fixed WHERE, so it has
            ' to be valid ORDER BY syntax for the selected columns.
            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID ORDER BY " & strOrderBy
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    ' The id is the only parameter; strOrderBy is not passed as a parameter and
                    ' must not contain placeholders.
                    objCmRns.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDtRns = New clsDbTRANSACTION.clsDtTRANSACTION
                        objDaRns.Fill(objDtRns)
                    End Using
                End Using
                objCnRns.Close()
            End Using

            Return objDtRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataTable: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of a table into a Dataset.
    ''' </summary>
    ''' <returns>An instance of clsDsTRANSACTION.</returns>
    '''******************************************************************************
    Friend Shared Function GetDataSet() As clsDsTRANSACTION
        ' Reads the whole table with no filter and no sort. A call of GetDataSet() with no
        ' arguments resolves to this overload, not the ParamArray one.
        Try
            Dim strSelect As String
            Dim objDsRns As clsDsTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDsRns = New clsDsTRANSACTION
                        ' Fill puts the rows into the data set table named "TRANSACTION", creating
                        ' that table if the data set does not already hold one. Callers must look
                        ' the rows up by that name.
                        objDaRns.Fill(objDsRns, "TRANSACTION")
                    End Using
                End Using
                objCnRns.Close()
            End Using

            ' The data set is created in this method, so the only table it holds rows for is
            ' TRANSACTION.
            Return objDsRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            ' Wraps failures the same way as the table-returning methods, with the original
            ' exception kept as InnerException.
            Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of a table into a Dataset.
    ''' </summary>
    ''' <returns>An instance of clsDsTRANSACTION.</returns>
    '''******************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsTRANSACTION
        ' Same as GetDataSet() but with the caller's sort text. GetDataSetSort("x") with no
        ' further arguments resolves here rather than to the ParamArray overload.
        Try
            Dim strSelect As String
            Dim objDsRns As clsDsTRANSACTION

            ' The sort text follows FROM directly, since this overload has no WHERE clause.
            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] ORDER BY " & strOrderBy
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDsRns = New clsDsTRANSACTION
                        objDaRns.Fill(objDsRns, "TRANSACTION")
                    End Using
                End Using
                objCnRns.Close()
            End Using

            Return objDsRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of a table into a Dataset.
    ''' </summary>
    ''' <returns>An instance of clsDsTRANSACTION.</returns>
    '''******************************************************************************
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSACTION
        ' Builds the same equality filter as GetDataTableSort and fills the TRANSACTION table of a
        ' new data set. This overload is reached only when at least one parameter, or an explicit
        ' empty array, is passed.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim arrWhere As New List(Of String)
            Dim objDsRns As clsDsTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Each parameter becomes "[column] = @column"; with two parameters the conditions
                ' are joined as "A AND B".
                arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] = " & spParam.ParameterName)
            Next
            If arrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(arrWhere.ToArray, " AND ")
            End If
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    ' The parameter objects become part of this command's collection, so the
                    ' caller should use new instances for any later command.
                    objCmRns.Parameters.AddRange(aspParams)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDsRns = New clsDsTRANSACTION
                        ' The rows go into the table named TRANSACTION; none matching leaves that
                        ' table without rows.
                        objDaRns.Fill(objDsRns, "TRANSACTION")
                    End Using
                End Using
                objCnRns.Close()
            End Using

            Return objDsRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of a table into a Dataset.
    ''' </summary>
    ''' <returns>An instance of clsDsTRANSACTION.</returns>
    '''******************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSACTION
        ' Equality filter plus ORDER BY, with rows going into the data set. The WHERE part is
        ' built exactly as in GetDataSet(ParamArray).
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim arrWhere As New List(Of String)
            Dim objDsRns As clsDsTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] = " & spParam.ParameterName)
            Next
            If arrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(arrWhere.ToArray, " AND ")
            End If
            ' The sort text is added after the optional WHERE, so with an explicit empty array the
            ' statement is the unfiltered SELECT followed by ORDER BY.
            strSelect &= " ORDER BY " & strOrderBy
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    objCmRns.Parameters.AddRange(aspParams)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDsRns = New clsDsTRANSACTION
                        objDaRns.Fill(objDsRns, "TRANSACTION")
                    End Using
                End Using
                objCnRns.Close()
            End Using

            Return objDsRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of a table into a Dataset.
    ''' </summary>
    ''' <returns>An instance of clsDsTRANSACTION.</returns>
    '''******************************************************************************
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSACTION
        ' The data set counterpart of GetDataTableLike: string values use LIKE, all other values
        ' use equality, and there is no sort.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim arrWhere As New List(Of String)
            Dim objDsRns As clsDsTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The type test runs per parameter, so one call can mix a LIKE test on a text
                ' column with an equality test on a numeric column.
                If TypeOf spParam.Value Is String Then
                    arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] LIKE " & spParam.ParameterName)
                Else
                    arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] = " & spParam.ParameterName)
                End If
            Next
            If arrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(arrWhere.ToArray, " AND ")
            End If
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    objCmRns.Parameters.AddRange(aspParams)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDsRns = New clsDsTRANSACTION
                        ' Rows land in the TRANSACTION table of the new data set, in the server's
                        ' order, since no ORDER BY is added.
                        objDaRns.Fill(objDsRns, "TRANSACTION")
                    End Using
                End Using
                objCnRns.Close()
            End Using

            Return objDsRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects all records of a table into a Dataset.
    ''' </summary>
    ''' <returns>An instance of clsDsTRANSACTION.</returns>
    '''******************************************************************************
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsTRANSACTION
        ' The data set counterpart of GetDataTableLikeSort: a LIKE or equality filter for each
        ' parameter, then the caller's sort text.
        Try
            Dim strSelect As String
            Dim spParam As SqlClient.SqlParameter
            Dim arrWhere As New List(Of String)
            Dim objDsRns As clsDsTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, @fldTransactionLot = "L1%" with the sort "fldTransactionDateTime"
                ' reads every lot starting with L1, oldest first.
                If TypeOf spParam.Value Is String Then
                    arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] LIKE " & spParam.ParameterName)
                Else
                    arrWhere.Add("[" & spParam.ParameterName.Trim(CChar("@")) & "] = " & spParam.ParameterName)
                End If
            Next
            If arrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(arrWhere.ToArray, " AND ")
            End If
            ' The sort text must be added after the WHERE clause is complete; adding it earlier
            ' would put ORDER BY in front of WHERE and the statement would fail.
            strSelect &= " ORDER BY " & strOrderBy
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    objCmRns.Parameters.AddRange(aspParams)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDsRns = New clsDsTRANSACTION
                        objDaRns.Fill(objDsRns, "TRANSACTION")
                    End Using
                End Using
                objCnRns.Close()
            End Using

            Return objDsRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

    '''******************************************************************************
    ''' <summary>
    ''' Collects a record of Table TRANSACTION into a Dataset.
    ''' </summary>
    ''' <returns>An instance of clsDsTRANSACTION.</returns>
    '''******************************************************************************
    Friend Shared Function GetDataSet(ByVal lngfldTransactionID As Long) As clsDsTRANSACTION
        ' Reads the rows for one fldTransactionID into the TRANSACTION table of a new data set.
        ' Integer arguments also resolve here by widening to Long.
        Try
            Dim strSelect As String
            Dim objDsRns As clsDsTRANSACTION

            strSelect = _
               "SELECT [fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldProductEAN], [fldTransactionStateID], [fldTransactionSold], [fldTransactionPC], [fldBatchID], [fldTrasnactionMark], [fldTrasnactionNote], [fldTransactionSupplier], [fldTransactionTareWeight], [fldTransactionPrice], [fldTransactionCustomer], [fldExternalSerial], [fldTransactionLot] FROM [TRANSACTION] WHERE [fldTransactionID] = @fldTransactionID"
            Using objCnRns As New SqlClient.SqlConnection(g_strConnectionString)
                objCnRns.Open()
                Using objCmRns As New SqlClient.SqlCommand(strSelect, objCnRns)
                    ' The Long value is sent as a BigInt parameter that matches the
                    ' @fldTransactionID placeholder in the fixed WHERE clause.
                    objCmRns.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)
                    Using objDaRns As New SqlClient.SqlDataAdapter(objCmRns)
                        objDsRns = New clsDsTRANSACTION
                        objDaRns.Fill(objDsRns, "TRANSACTION")
                    End Using
                End Using
                objCnRns.Close()
            End Using

            ' If no row has that id, the data set comes back with an empty TRANSACTION table
            ' rather than Nothing.
            Return objDsRns

        Catch objException As System.Threading.ThreadAbortException
            Throw
        Catch objException As Exception
            ' Failures are wrapped like those of the other data set methods, with the original
            ' exception kept as InnerException.
            Throw New ApplicationException("clsDbTRANSACTION.GetDataSet: Error retrieving data from table ""TRANSACTION"": " & objException.Message, objException)
        End Try
    End Function

End Class
