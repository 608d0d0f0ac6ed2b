' Reads rows of the SortieProgEdite table into typed tables or datasets, and deletes rows by
' Numero. Each row has a Numero column and twenty Nom_article columns. Every read builds one
' SELECT text, binds values as SqlParameters, and fills a fresh result through a SqlDataAdapter on
' the caller's connection and optional transaction. Variants filter by Numero, by equality or LIKE
' on caller-named columns, or not at all, and may add an ORDER BY string that CheckOrderBy
' validates before it is concatenated. Deletes either open their own connection or use the
' caller's. Every failure except a thread abort is rethrown as an ApplicationException that names
' the method and wraps the original.
Option Strict On
Option Explicit On
Imports System.Data.SqlTypes


Partial Friend NotInheritable Class clsDbSortieProgEdite

#Region "Data Retrieval Functions"

  ''' <summary>
  ''' Returns a typed table with the rows whose Numero equals intNumero. The caller supplies the
  ''' connection and may pass a transaction on it, so the read sees that transaction's uncommitted
  ''' changes.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                       ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
  ByVal intNumero As Integer) As clsDtSortieProgEdite

    ' This is assigned only inside the Using block; any failure before that point leaves by a
    ' throw, so the Return never reaches an unset value.
    Dim dtReturn As clsDtSortieProgEdite

    Try
      Dim strSelect As String

      ' Every read here selects the same twenty-one columns, so each typed result gets an
      ' identical column layout.
      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]" _
         & " WHERE [Numero] = @Numero"

      ' The Using blocks dispose the command and adapter even when Fill throws; the connection
      ' itself stays with the caller.
      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        ' AddWithValue infers an Int parameter from the Integer, which keeps the value out of the
        ' SQL text. With intNumero = 7 the result holds the rows with Numero 7, or is empty when
        ' none match.
        scSelect.Parameters.AddWithValue("@Numero", intNumero)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          ' A new table is created on each call, so results never accumulate across calls.
          dtReturn = New clsDtSortieProgEdite()
          daTable.Fill(dtReturn)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      ' A thread abort passes through unwrapped so that code above still sees the original
      ' exception type.
      Throw
    Catch ex As Exception
      ' Any other error, such as a closed connection, a mismatched transaction or a server error,
      ' becomes an ApplicationException that carries this method's name, with the original kept as
      ' InnerException.
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Applies the same Numero filter as GetDataTable and adds a sort. Column names cannot be bound
  ''' as parameters, so strOrderBy goes into the SQL text, but only after CheckOrderBy accepts it.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                           ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
      ByVal intNumero As Integer) As clsDtSortieProgEdite

    Dim dtReturn As clsDtSortieProgEdite

    Try
      Dim strSelect As String

      ' CheckOrderBy runs inside the Try, so its own ApplicationException, or a
      ' NullReferenceException for a Nothing strOrderBy, reaches the caller wrapped by the handler
      ' below.
      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]" _
         & " WHERE [Numero] = @Numero" _
         & " ORDER BY " + CheckOrderBy(strOrderBy)

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        ' The value is bound after the SQL text is complete; the placeholder name must match
        ' @Numero in the WHERE.
        scSelect.Parameters.AddWithValue("@Numero", intNumero)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dtReturn = New clsDtSortieProgEdite()
          daTable.Fill(dtReturn)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataTable: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Loads every row of the table into the typed dataset, with no filter and no guaranteed order.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                       ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          ' Passing the table name makes Fill put the rows into the dataset table called
          ' SortieProgEdite instead of a default-named table.
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Whole-table read sorted by a validated ORDER BY string such as "Nom_article2 ASC, Numero
  ''' DESC".
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                           ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String

      ' With no WHERE clause, the ORDER BY follows the FROM directly.
      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]" _
         & " ORDER BY " + CheckOrderBy(strOrderBy)

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Builds the WHERE clause from the parameters themselves. Each parameter name, without its '@',
  ''' is taken as the column to compare, and all conditions are joined with AND.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                     ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                           ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String
      Dim arlWhere As New System.Collections.Generic.List(Of String)
      Dim spParam As SqlClient.SqlParameter

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

      For Each spParam In aspParams

        ' A name without '@' is rejected before any SQL runs, because the same name serves both as
        ' the placeholder and, once stripped, as the column name.
        If Not spParam.ParameterName.StartsWith("@") Then _
            Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

        ' Trim removes '@' from both ends, so "@Nom_article4" yields "[Nom_article4] =
        ' @Nom_article4". The column part is not checked against the column list, so it must name
        ' a real column or the server rejects the query.
        arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] = " + spParam.ParameterName)

      Next

      ' With no parameters the WHERE clause is omitted and every row is returned. The parameters
      ' @Numero and @Nom_article1 give "WHERE [Numero] = @Numero AND [Nom_article1] =
      ' @Nom_article1".
      If arlWhere.Count > 0 Then _
          strSelect += " WHERE " & Join(arlWhere.ToArray(), " AND ")

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        ' The caller's parameter objects are attached as they are, so their values and declared
        ' types are what the server compares.
        scSelect.Parameters.AddRange(aspParams)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Combines the parameter-built WHERE with a validated sort. The ORDER BY is appended after the
  ''' WHERE, which gives the clause order SQL requires.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                           ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                           ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite
    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String
      Dim arlWhere As New System.Collections.Generic.List(Of String)
      Dim spParam As SqlClient.SqlParameter

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

      For Each spParam In aspParams

        If Not spParam.ParameterName.StartsWith("@") Then _
            Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

        ' This uses the same name-to-column mapping as the unsorted overload, so only equality
        ' tests are produced here.
        arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] = " + spParam.ParameterName)

      Next

      If arlWhere.Count > 0 Then _
          strSelect += " WHERE " & Join(arlWhere.ToArray(), " AND ")

      ' This runs after the WHERE is built, whether or not any parameters were given.
      strSelect += " ORDER BY " + CheckOrderBy(strOrderBy)

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        scSelect.Parameters.AddRange(aspParams)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Works like the parameter filter, but String values are matched with LIKE, so the caller can
  ''' put wildcards in them.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                               ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String
      Dim arlWhere As New System.Collections.Generic.List(Of String)
      Dim spParam As SqlClient.SqlParameter

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

      For Each spParam In aspParams

        If Not spParam.ParameterName.StartsWith("@") Then _
            Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

        ' The choice depends on the runtime type of Value. A String such as "Bou%" on
        ' @Nom_article1 yields "[Nom_article1] LIKE @Nom_article1" and matches values beginning
        ' with Bou. An Integer on @Numero yields an equality test. A DBNull value is not a String,
        ' so it takes the equality branch.
        If TypeOf spParam.Value Is String Then
          ' A string with no wildcard still goes through LIKE, where characters such as '_' and
          ' '[' keep their pattern meaning.
          arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] LIKE " + spParam.ParameterName)
        Else
          arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] = " + spParam.ParameterName)
        End If

      Next

      ' As in the equality variants, an empty parameter list means no WHERE clause and all rows.
      If arlWhere.Count > 0 Then _
          strSelect += " WHERE " & Join(arlWhere.ToArray(), " AND ")

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        scSelect.Parameters.AddRange(aspParams)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Applies the LIKE-or-equality filter of GetDataSetLike, followed by a validated ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                                     ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String
      Dim arlWhere As New System.Collections.Generic.List(Of String)
      Dim spParam As SqlClient.SqlParameter

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

      For Each spParam In aspParams

        If Not spParam.ParameterName.StartsWith("@") Then _
            Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

        ' The String test is made per parameter, so one call can mix LIKE on names with equality
        ' on Numero.
        If TypeOf spParam.Value Is String Then
          arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] LIKE " + spParam.ParameterName)
        Else
          arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] = " + spParam.ParameterName)
        End If

      Next

      If arlWhere.Count > 0 Then _
          strSelect += " WHERE " & Join(arlWhere.ToArray(), " AND ")

      strSelect += " ORDER BY " + CheckOrderBy(strOrderBy)

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        scSelect.Parameters.AddRange(aspParams)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Dataset form of the Numero lookup; the rows land in the dataset's SortieProgEdite table, not
  ''' in a standalone typed table.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                     ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                           ByVal intNumero As Integer) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]" _
         & " WHERE [Numero] = @Numero"

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        scSelect.Parameters.AddWithValue("@Numero", intNumero)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetDataSet: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Runs the same Numero query and fill as GetDataSet with intNumero; only the method name in its
  ''' error message differs. The result is a dataset, which may hold zero rows.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                        ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                            ByVal intNumero As Integer) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]" _
         & " WHERE [Numero] = @Numero"

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        scSelect.Parameters.AddWithValue("@Numero", intNumero)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Uses the same parameter-built equality filter as GetDataSet with parameters. Nothing limits
  ''' the result to one row, so several matches all come back.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                      ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                           ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String
      Dim arlWhere As New System.Collections.Generic.List(Of String)
      Dim spParam As SqlClient.SqlParameter

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

      For Each spParam In aspParams

        If Not spParam.ParameterName.StartsWith("@") Then _
            Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

        arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] = " + spParam.ParameterName)

      Next

      ' With no parameters this returns the whole table, like the unfiltered GetDataSet.
      If arlWhere.Count > 0 Then _
          strSelect += " WHERE " & Join(arlWhere.ToArray(), " AND ")

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        scSelect.Parameters.AddRange(aspParams)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Record-style read with LIKE for String values and equality for the others, as in
  ''' GetDataSetLike.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                                                ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsSortieProgEdite

    Dim dsReturn As clsDsSortieProgEdite

    Try
      Dim strSelect As String
      Dim arlWhere As New System.Collections.Generic.List(Of String)
      Dim spParam As SqlClient.SqlParameter

      strSelect = "SELECT [Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20] FROM [SortieProgEdite]"

      For Each spParam In aspParams

        If Not spParam.ParameterName.StartsWith("@") Then _
            Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] LIKE " + spParam.ParameterName)
        Else
          arlWhere.Add("[" + spParam.ParameterName.Trim(New Char() {CChar("@")}) + "] = " + spParam.ParameterName)
        End If

      Next

      If arlWhere.Count > 0 Then _
          strSelect += " WHERE " & Join(arlWhere.ToArray(), " AND ")

      Using scSelect As New System.Data.SqlClient.SqlCommand(strSelect, scConnection, stTransaction)

        scSelect.Parameters.AddRange(aspParams)

        Using daTable As New System.Data.SqlClient.SqlDataAdapter(scSelect)
          dsReturn = New clsDsSortieProgEdite()
          daTable.Fill(dsReturn, "SortieProgEdite")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.GetRecord: Error retrieving data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Accepts strOrderBy only if each comma-separated item is a known column, optionally bracketed
  ''' and in any letter case, followed at most by ASC or DESC; otherwise it throws. The text is
  ''' returned unchanged, so what reaches the SQL is exactly what was checked.
  ''' </summary>
  Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
    ' The accepted names are stored in upper case, NUMERO and NOM_ARTICLE1 to NOM_ARTICLE20, which
    ' matches the selected columns so the comparison below can ignore case.
    Dim lstColumns As New System.Collections.Generic.List(Of String)
    lstColumns.Add("NUMERO")
    For intIndex As Integer = 1 To 20
      lstColumns.Add("NOM_ARTICLE" & intIndex)
    Next

    ' An empty string splits into one empty item, which has no words and is rejected; a trailing
    ' comma is rejected the same way. A Nothing strOrderBy throws NullReferenceException here.
    For Each strItem As String In strOrderBy.Split(","c)
      ' Spaces and tabs both separate words, and runs of them collapse, so "  Numero   DESC" gives
      ' two words.
      Dim astrWords() As String = strItem.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
      ' "[nom_article12] desc" passes: the brackets are trimmed, the name upper-cases to
      ' NOM_ARTICLE12, and DESC is a valid direction. "Nom_article21" fails the column test,
      ' "Numero DOWN" fails the direction test, and "Numero ASC x" has three words.
      If astrWords.Length < 1 OrElse astrWords.Length > 2 _
          OrElse Not lstColumns.Contains(astrWords(0).Trim("["c, "]"c).ToUpperInvariant()) _
          OrElse (astrWords.Length = 2 AndAlso astrWords(1).ToUpperInvariant() <> "ASC" AndAlso astrWords(1).ToUpperInvariant() <> "DESC") Then
        ' The message quotes the whole string, not only the item that failed.
        Throw New System.ApplicationException("Invalid sort order: " + strOrderBy)
      End If
    Next

    Return strOrderBy
  End Function

#End Region

#Region "Data Deletion Functions"

  ''' <summary>
  ''' Opens its own connection from g_strConnectionStringArticleSortie, deletes the rows with that
  ''' Numero and closes the connection; no transaction is involved. A Numero with no row deletes
  ''' nothing and raises no error, because the affected-row count from ExecuteNonQuery is not
  ''' examined.
  ''' </summary>
  Friend Shared Sub Delete(ByVal intNumero As Integer)
    Dim strDelete As String

    Try
      strDelete = "DELETE FROM [SortieProgEdite]" _
         + " WHERE [Numero] = @Numero"
      Using scConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionStringArticleSortie)
        ' The connection must be open before ExecuteNonQuery, which does not open it by itself.
        scConnection.Open()
        Using scDelete As New System.Data.SqlClient.SqlCommand(strDelete, scConnection)

          scDelete.Parameters.AddWithValue("@Numero", intNumero)
          scDelete.ExecuteNonQuery()
        End Using
        ' The connection is closed explicitly before the Using disposes it; disposal would also
        ' close it.
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.Delete: Error deleting data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Deletes on a connection the caller owns and has already opened, and leaves that connection
  ''' open. The command has no transaction, so while the connection has a pending transaction, the
  ''' overload that takes stTransaction must be used instead.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                           ByVal intNumero As Integer)

    Dim strDelete As String

    Try
      strDelete = "DELETE FROM [SortieProgEdite]" _
         + " WHERE [Numero] = @Numero"

      Using scDelete As New System.Data.SqlClient.SqlCommand(strDelete, scConnection)

        scDelete.Parameters.AddWithValue("@Numero", intNumero)
        scDelete.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.Delete: Error deleting data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Runs the delete within stTransaction, so the removal is committed or rolled back together with
  ''' the caller's other work on that transaction.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                             ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                           ByVal intNumero As Integer)

    Dim strDelete As String

    Try
      strDelete = "DELETE FROM [SortieProgEdite]" _
         + " WHERE [Numero] = @Numero"

      ' The transaction must belong to scConnection; a mismatch makes ExecuteNonQuery throw, and
      ' that error is wrapped below.
      Using scDelete As New System.Data.SqlClient.SqlCommand(strDelete, scConnection, stTransaction)

        scDelete.Parameters.AddWithValue("@Numero", intNumero)
        scDelete.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbSortieProgEdite.Delete: Error deleting data from table ""SortieProgEdite"": " + ex.Message, ex)
    End Try

  End Sub

#End Region

#Region "Typed Table Definitions"

  Partial Friend Class clsDtSortieProgEdite
    Inherits System.Data.TypedTableBase(Of clsDrSortieProgEdite)

    ''' <summary>
    ''' Sets TableName to SortieProgEdite, the same name the dataset reads pass to Fill. InitClass
    ''' runs between BeginInit and EndInit, so the table's setup is handled as a single
    ''' initialization.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Me.TableName = "SortieProgEdite"
      Me.BeginInit()
      Me.InitClass()
      Me.EndInit()
    End Sub


  End Class

#End Region

End Class
