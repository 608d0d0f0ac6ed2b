' Reads and deletes rows of the SQL Server table Sortie, where each Numero row carries twenty
' Nom_article columns, and defines the typed table that some reads fill. Each read except
' GetGraders builds one SELECT over the same column list. It adds a WHERE clause from either a
' Numero value or the caller's SqlParameters (equality, or LIKE for string values), and can add an
' ORDER BY built by CheckOrderBy. It then fills a new clsDsSortie or clsDtSortie through a
' SqlDataAdapter. The reads and two of the Delete overloads run on a connection the caller
' supplies, while the other Delete and GetGraders open their own connection from
' g_strConnectionStringArticleSortie. Failures are rethrown as an ApplicationException whose
' message starts with a clsDbSortie label and whose InnerException is the original error.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbSortie


    ''' <summary>
    ''' Returns the rows whose Numero equals intNumero in a new clsDtSortie rather than a DataSet,
    ''' sorted by the clause CheckOrderBy builds from strOrderBy. The Numero value is bound as a
    ''' parameter, and only the sort text is joined into the SQL. stTransaction may be Nothing. When
    ''' it is set, scConnection must be the open connection that owns it. When there is no
    ''' transaction and scConnection is closed, Fill opens it for the call and closes it again. A
    ''' Numero with no row gives an empty table, not an error.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intNumero As Integer) As clsDtSortie
        Try
            ' Numero is followed by Nom_article1 through Nom_article20. Every read below repeats
            ' this list, so a column change must be made in each copy.
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie] WHERE [Numero] = @Numero ORDER BY " & CheckOrderBy(strOrderBy)

            ' The command and adapter are disposed at End Using. The filled table stays usable
            ' after that because the rows now live in the table itself.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue infers an Int parameter from the Integer argument. Its name must
                ' match @Numero in the SQL text exactly, or SQL Server reports an undeclared
                ' variable.
                scCommand.Parameters.AddWithValue("@Numero", intNumero)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtSortie
                    ' Fill loads rows straight into the typed table. With the adapter's default
                    ' MissingSchemaAction of Add, any result column the table lacks is added to
                    ' it.
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that the next handler does not hide it
            ' inside an ApplicationException.
            Throw
        Catch ex As Exception
            ' Callers get an ApplicationException with the original SqlException or other error as
            ' its InnerException. Code that catches SqlException directly around this call will
            ' not see it.
            Throw New ApplicationException("clsDbSortie.GetDataTable: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Loads every row of Sortie into a new clsDsSortie, with no filter and in no guaranteed order.
    ''' A call with only a connection and a transaction resolves to this overload rather than the
    ''' ParamArray one. Both return all rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsSortie
        Try
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie]"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsSortie
                    ' The Sortie argument names the DataSet table that receives the rows. Fill
                    ' creates a table of that name if the DataSet has none.
                    sdaAdapter.Fill(GetDataSet, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Like the unfiltered GetDataSet, but with the text CheckOrderBy returns for strOrderBy placed
    ''' after ORDER BY. If that text is not a valid sort list for Sortie's columns, SQL Server
    ''' rejects the query and the error comes back wrapped.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsSortie
        Try
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsSortie
                    sdaAdapter.Fill(GetDataSetSort, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function


    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie]"

            ' A name without a leading @ is rejected before any SQL runs. The general handler
            ' below catches that ApplicationException and wraps it again, so callers find it as
            ' the InnerException.
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                ' Trim removes @ from both ends of the name, so @Numero becomes Numero inside the
                ' brackets. The parameter itself keeps its @ name, so the placeholder still binds.
                lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next

            ' Join is the Visual Basic string function. With a single condition no AND appears,
            ' and with none the WHERE keyword is left out entirely.
            If lstrWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are added to this command. A SqlParameter
                ' can belong to only one parameter collection, so each call needs parameter
                ' objects that no other command already holds.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsSortie
                    sdaAdapter.Fill(GetDataSet, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Combines the equality filter of the ParamArray GetDataSet with the CheckOrderBy sort of
    ''' GetDataSetSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next

            If lstrWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            ' ORDER BY goes after WHERE because SQL requires that order. With no parameters it
            ' follows FROM [Sortie] directly.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsSortie
                    sdaAdapter.Fill(GetDataSetSort, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                ' The test looks at the runtime type of Value, not at the parameter's SqlDbType. A
                ' parameter declared as NVarChar whose Value is Nothing fails TypeOf and takes the
                ' = branch.
                If TypeOf spParameter.Value Is String Then
                    lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLike = New clsDsSortie
                    sdaAdapter.Fill(GetDataSetLike, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Applies the LIKE-or-equality filter of GetDataSetLike, then the ORDER BY that CheckOrderBy
    ''' builds from strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                ' A string value without % or _ wildcards makes LIKE match whole values only, with
                ' no partial matches.
                If TypeOf spParameter.Value Is String Then
                    lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLikeSort = New clsDsSortie
                    sdaAdapter.Fill(GetDataSetLikeSort, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads only the rows whose Numero equals intNumero into a new clsDsSortie. A Numero with no
    ''' row gives a DataSet without rows, not an error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intNumero As Integer) _
                                       As clsDsSortie
        Try
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie] " & _
                "WHERE [Numero] = @Numero"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@Numero", intNumero)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsSortie
                    sdaAdapter.Fill(GetDataSet, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetDataSet: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query as the Numero overload of GetDataSet and returns a whole clsDsSortie,
    ''' not a single row. If several rows share the Numero, all of them are loaded. Errors carry the
    ''' GetRecord label.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intNumero As Integer) _
                                       As clsDsSortie
        Try
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie] " & _
                "WHERE [Numero] = @Numero"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@Numero", intNumero)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecord = New clsDsSortie
                    sdaAdapter.Fill(GetRecord, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same equality filter as the ParamArray GetDataSet. The DataSet can hold any number
    ''' of matching rows, and with no parameters it holds the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next

            If lstrWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecord = New clsDsSortie
                    sdaAdapter.Fill(GetRecord, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Uses the GetDataSetLike filter, LIKE for String values and = for the rest, and returns a
    ''' clsDsSortie. Wrapped errors carry the GetRecord label.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsSortie
        Try
            Dim lstrWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1], " & _
                "[Nom_article2], " & _
                "[Nom_article3], " & _
                "[Nom_article4], " & _
                "[Nom_article5], " & _
                "[Nom_article6], " & _
                "[Nom_article7], " & _
                "[Nom_article8], " & _
                "[Nom_article9], " & _
                "[Nom_article10], " & _
                "[Nom_article11], " & _
                "[Nom_article12], " & _
                "[Nom_article13], " & _
                "[Nom_article14], " & _
                "[Nom_article15], " & _
                "[Nom_article16], " & _
                "[Nom_article17], " & _
                "[Nom_article18], " & _
                "[Nom_article19], " & _
                "[Nom_article20] " & _
                "FROM [Sortie]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                If TypeOf spParameter.Value Is String Then
                    lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecordLike = New clsDsSortie
                    sdaAdapter.Fill(GetRecordLike, "Sortie")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetRecord: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Deletes the rows whose Numero equals intNumero on a connection of its own, outside any
    ''' caller transaction, so the delete commits as soon as ExecuteNonQuery returns. A Numero with
    ''' no row deletes nothing and raises no error, because the affected-row count is discarded.
    ''' </summary>
    Friend Shared Sub Delete(ByVal intNumero As Integer)
        Try
            Dim strSql As String = _
                "DELETE FROM [Sortie] WHERE [Numero] = @Numero"

            Using scConnection As New SqlConnection(g_strConnectionStringArticleSortie)
                ' ExecuteNonQuery needs an open connection, unlike Fill, which opens a closed
                ' connection by itself.
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddWithValue("@Numero", intNumero)

                    scCommand.ExecuteNonQuery()
                End Using

                ' End Using also closes the connection through Dispose. That covers the exception
                ' path, where this line is skipped.
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.Delete: Error deleting data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes on the caller's connection without a transaction. scConnection must already be open
    ''' and is left open. If that connection has a pending local transaction, SqlCommand refuses to
    ''' run a command that is not enlisted in it, and that error comes back wrapped.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal intNumero As Integer)
        Try
            Dim strSql As String = _
                "DELETE FROM [Sortie] WHERE [Numero] = @Numero"

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddWithValue("@Numero", intNumero)

                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.Delete: Error deleting data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Enlists the delete in stTransaction, so it stays uncommitted until the caller commits, and a
    ''' rollback undoes it. scConnection must be open and must own that transaction.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intNumero As Integer)
        Try
            Dim strSql As String = _
                "DELETE FROM [Sortie] WHERE [Numero] = @Numero"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@Numero", intNumero)

                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.Delete: Error deleting data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Sub


    Partial Friend Class clsDtSortie
        Inherits TypedTableBase(Of clsDrSortie)


        ''' <summary>
        ''' Builds an empty table named Sortie. GetDataTableSort creates its result through this
        ''' constructor before Fill. Whatever InitClass sets up runs inside one BeginInit and
        ''' EndInit batch, after the table name is in place.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "Sortie"
            BeginInit()
            InitClass()
            EndInit()
        End Sub


        ''' <summary>
        ''' Copies table-level settings from another DataTable, but no columns or rows.
        ''' CaseSensitive, Locale and Namespace are copied only where the source table differs from
        ''' its own DataSet's value, so in other cases this table keeps its default. table.DataSet
        ''' is read without a check, so a table outside any DataSet raises NullReferenceException
        ''' here.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared through ToString, which gives the culture name, so fr-FR
            ' against en-US counts as a difference.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub


        ''' <summary>
        ''' Used when a serialized table is read back. The base constructor first restores the table
        ''' from info, and only then does InitVars run.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub


        ''' <summary>
        ''' Each Column property returns its stored DataColumn field directly, with no lookup by
        ''' column name. The value is whatever was last assigned to that field.
        ''' </summary>
        Public ReadOnly Property NumeroColumn() As DataColumn
            Get
                Return m_dcNumero
            End Get
        End Property


        Public ReadOnly Property Nom_article1Column() As DataColumn
            Get
                Return m_dcNom_article1
            End Get
        End Property


        Public ReadOnly Property Nom_article2Column() As DataColumn
            Get
                Return m_dcNom_article2
            End Get
        End Property


        Public ReadOnly Property Nom_article3Column() As DataColumn
            Get
                Return m_dcNom_article3
            End Get
        End Property


        Public ReadOnly Property Nom_article4Column() As DataColumn
            Get
                Return m_dcNom_article4
            End Get
        End Property


        Public ReadOnly Property Nom_article5Column() As DataColumn
            Get
                Return m_dcNom_article5
            End Get
        End Property


        Public ReadOnly Property Nom_article6Column() As DataColumn
            Get
                Return m_dcNom_article6
            End Get
        End Property


        Public ReadOnly Property Nom_article7Column() As DataColumn
            Get
                Return m_dcNom_article7
            End Get
        End Property


        Public ReadOnly Property Nom_article8Column() As DataColumn
            Get
                Return m_dcNom_article8
            End Get
        End Property


        Public ReadOnly Property Nom_article9Column() As DataColumn
            Get
                Return m_dcNom_article9
            End Get
        End Property


        Public ReadOnly Property Nom_article10Column() As DataColumn
            Get
                Return m_dcNom_article10
            End Get
        End Property


        Public ReadOnly Property Nom_article11Column() As DataColumn
            Get
                Return m_dcNom_article11
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Returns a plain DataTable named Sortie holding Numero and Nom_article1 for the rows whose
    ''' Nom_article1 has text, on a connection it opens and closes itself. The method has a single
    ''' handler, so every exception it catches comes back as an ApplicationException.
    ''' </summary>
    Friend Shared Function GetGraders() As DataTable
        Try
            Dim strSql As String = _
                "SELECT [Numero], " & _
                "[Nom_article1] " & _
                "FROM [Sortie]"
            ' A NULL fails both tests, and an empty string fails the second. SQL Server pads
            ' strings with spaces before comparing them, so a value made only of spaces also
            ' equals '' and is left out.
            strSql += " WHERE [Nom_article1] is not NULL and [Nom_article1] <> ''"

            Using scConnection As New SqlConnection(g_strConnectionStringArticleSortie)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' This is a plain DataTable, not clsDtSortie, so its columns come only
                        ' from the query result: Fill adds Numero and Nom_article1.
                        GetGraders = New DataTable("Sortie")
                        sdaAdapter.Fill(GetGraders)
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDbSortie.GetGraders: Error retrieving data from table ""Sortie"": " & _
                                           ex.Message, ex)
        End Try
    End Function


End Class
