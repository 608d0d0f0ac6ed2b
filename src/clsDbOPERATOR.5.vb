' Reads rows of the OPERATOR table into typed datasets, typed data tables or single typed rows,
' each method issuing one SELECT over the same nine columns through a SqlDataAdapter. The filtered
' overloads turn the caller's SqlParameter array into a WHERE clause. Each parameter name, minus
' its '@', becomes the column name, the conditions are joined with AND, and the same parameter
' objects are then bound to the command. The Like variants test string values with LIKE and all
' other values with =, and the Sort variants append the caller's text after ORDER BY. Every method
' rethrows ThreadAbortException as is and wraps any other failure in an ApplicationException that
' names the table.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbOPERATOR

#Region "  Retrieval - by Foreign Key  "

    ''' <summary>
    ''' Overload. Get records from the OPERATOR table using field1 Foreign Key filter parameters. 
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                         ByVal ParamArray aspParams As SqlParameter()) As clsDsOPERATOR

        Dim sbSQL As String
        Dim spParam As SqlParameter

        Dim dsData As clsDsOPERATOR

        Try
            ' Holds one condition per parameter. When no parameters are passed it stays empty, no
            ' WHERE is added, and every row of the table is returned.
            Dim arFilter As New List(Of String)
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParam In aspParams
                ' A name without a leading '@' is rejected because the name does two jobs:
                ' trimmed, it becomes the bracketed column, and whole, it is the placeholder. The
                ' throw happens inside the Try, so the caller receives it wrapped by the generic
                ' handler below, with this text after the table message.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values get LIKE so the caller can put wildcards in the value itself. For
                ' example, @fldOperatorName with value 'Sm%' yields [fldOperatorName] LIKE
                ' @fldOperatorName and matches names starting with Sm; without a wildcard, LIKE
                ' behaves like equality. A Short, Boolean or other non-string value, and a value
                ' of Nothing, take the = branch.
                If TypeOf spParam.Value Is String Then
                    ' Trim drops '@' from both ends of the name, so "@fldOperatorName" gives the
                    ' column text [fldOperatorName]. The parameter name must therefore spell an
                    ' OPERATOR column exactly.
                    arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next
            ' Conditions appear in the order the parameters were passed. For example,
            ' @fldOperatorActive (Boolean) followed by @fldOperatorName (String) gives " WHERE
            ' [fldOperatorActive] = @fldOperatorActive AND [fldOperatorName] LIKE
            ' @fldOperatorName".
            If arFilter.Count > 0 Then sbSQL &= " WHERE " & Join(arFilter.ToArray, " AND ")

            ' No transaction is given to this command, so it cannot run on a connection that has a
            ' pending local transaction; the overloads below take one for that case.
            Using cmdSelect As New SqlCommand(sbSQL, scConnection)
                ' The same objects are bound here, so their names already match the placeholders
                ' built above. A SqlParameter can sit in only one command's collection, so callers
                ' need fresh instances for each call. A reused one makes AddRange throw, and the
                ' caller sees the wrapped ApplicationException.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dsData = New clsDsOPERATOR
                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' already open connection is left open. Rows land in the dataset's table named
                    ' OPERATOR, which Fill creates if the dataset lacks it.
                    daTableAdapter.Fill(dsData, "OPERATOR")
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            ' Rethrown untouched so that a thread abort is not hidden inside the
            ' ApplicationException wrapper below.
            Throw
        Catch Exception As Exception
            ' Any other failure, including the '@' check above, is wrapped with the original as
            ' InnerException, so the SQL error details stay available to callers.
            Throw New ApplicationException("clsDbOPERATOR.GetRecord: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dsData

    End Function

#End Region

#Region "  Data Reader - by Unique Key  "

    ''' <summary>
    ''' Overload. Get a datarow instance using filter parameters. 
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) As clsDrOPERATOR
        ' Stays Nothing when the query returns no rows; that is what callers receive when nothing
        ' matches.
        Dim drRecord As clsDrOPERATOR = Nothing

        Try
            Dim sbSQL As String
            ' With no WHERE and no ORDER BY, the row returned is whichever one the server yields
            ' first. SQL fixes no order here, so callers cannot count on getting a particular
            ' operator.
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            ' stTransaction must be the transaction open on scConnection, if there is one, because
            ' SqlCommand requires that pairing; Nothing is accepted when none is pending.
            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtTable As New clsDtOPERATOR
                        ' The whole result is read into the table even though only its first row
                        ' is kept.
                        daTableAdapter.Fill(dtTable)
                        ' An empty table leaves drRecord as Nothing instead of raising an error.
                        If dtTable.Rows.Count > 0 Then drRecord = dtTable.Rows(0)
                    End Using
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataRow: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return drRecord

    End Function

    ''' <summary>
    ''' Overload. Get a datarow instance using filter parameters. 
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams As SqlParameter()) As clsDrOPERATOR
        Dim drRecord As clsDrOPERATOR = Nothing
        Dim sbSQL As String

        Try
            Dim arFilter As New List(Of String)
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            ' Unlike the Like variants, every parameter becomes an equality test, string values
            ' included, so a '%' in a value is matched literally.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Builds "[column] = @column" from the parameter name, for example
                ' "[fldOperatorDomainUser] = @fldOperatorDomainUser".
                arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next
            ' An empty parameter array means no filter, so this overload then behaves like the one
            ' above and returns the first row of the whole table.
            If arFilter.Count > 0 Then sbSQL &= " WHERE " & Join(arFilter.ToArray, " AND ")

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                ' Names and objects must stay in step with the text built above, and each
                ' parameter must not already belong to another command.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtTable As New clsDtOPERATOR
                        daTableAdapter.Fill(dtTable)
                        ' When several rows match, only the first in server order is kept and the
                        ' rest are dropped with the table.
                        If dtTable.Rows.Count > 0 Then drRecord = dtTable.Rows(0)
                    End Using
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataRow: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return drRecord

    End Function

    ''' <summary>
    ''' Overload. Get a datarow instance using filter parameters. 
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams As SqlParameter()) As clsDrOPERATOR
        Dim drRecord As clsDrOPERATOR = Nothing
        Dim sbSQL As String

        Try
            Dim arFilter As New List(Of String)
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            ' Same LIKE-or-= choice as GetRecordLike, but here it is paired with a transaction and
            ' returns a single row.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, @fldOperatorName = 'A%' becomes LIKE and returns the first operator
                ' whose name starts with A, while @fldOperatorActive = True becomes an equality
                ' test.
                If TypeOf spParam.Value Is String Then
                    arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters the SELECT is unfiltered, so this returns the first row of the
            ' table.
            If arFilter.Count > 0 Then sbSQL &= " WHERE " & Join(arFilter.ToArray, " AND ")

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtTable As New clsDtOPERATOR
                        daTableAdapter.Fill(dtTable)
                        ' Only the first match survives; GetDataTableLike returns all of them.
                        If dtTable.Rows.Count > 0 Then drRecord = dtTable.Rows(0)
                    End Using
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataRow: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return drRecord

    End Function

#End Region

#Region "  Data Reader - by Primary Key  "

    ''' <summary>
    ''' Overload. Get a datarow instance using PRIMARY KEY filter parameters. 
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal shtfldOperatorCode As Short) As clsDrOPERATOR
        Dim drRecord As clsDrOPERATOR = Nothing

        Try
            Dim sbSQL As String
            ' The key travels as a parameter and never as part of the SQL text.
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode"

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                ' AddWithValue infers SmallInt from the Short argument. For example, passing 7
                ' sends @fldOperatorCode = 7 and returns the operator with code 7, if there is
                ' one.
                cmdSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtTable As New clsDtOPERATOR
                        daTableAdapter.Fill(dtTable)
                        ' Returns Nothing when no operator has that code. Any further matching
                        ' rows would be ignored.
                        If dtTable.Rows.Count > 0 Then drRecord = dtTable.Rows(0)
                    End Using
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataRow: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return drRecord

    End Function

#End Region

#Region "  Data Reader - bulk  "

    ''' <summary>
    ''' Overload. Get a DataTable instance. 
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction) As clsDtOPERATOR

        Dim dtData As clsDtOPERATOR

        Try
            Dim sbSQL As String
            ' An unfiltered, unordered read of every operator.
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    ' The table is created inside the Using blocks but returned after them; only
                    ' the command and the adapter are disposed.
                    dtData = New clsDtOPERATOR
                    ' An empty OPERATOR table gives an empty data table, not Nothing.
                    daTableAdapter.Fill(dtData)
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dtData

    End Function

    ''' <summary>
    ''' Overload. Get DataTable using sort string. Sort string can contain any valid sort expression 
    ''' usable on a DataView sort property.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction) As clsDtOPERATOR

        Dim dtData As clsDtOPERATOR

        Try
            Dim sbSQL As String
            ' strOrderBy is concatenated as-is into the SQL sent to the server, so it must be a
            ' valid SQL ORDER BY list, such as "[fldOperatorName] DESC, [fldOperatorCode]". An
            ' empty string leaves a bare ORDER BY that the server rejects, and the caller then
            ' sees the wrapped ApplicationException.
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dtData = New clsDtOPERATOR
                    ' Rows arrive in the server's sorted order and keep that order in the table.
                    daTableAdapter.Fill(dtData)
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dtData

    End Function

    ''' <summary>
    ''' Overload. Get a DataTable instance. 
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal ParamArray aspParams As SqlParameter()) As clsDtOPERATOR

        Dim dtData As clsDtOPERATOR

        Dim sbSQL As String
        Dim spParam As SqlParameter

        Try
            Dim arFilter As New List(Of String)
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            ' Equality only: string values are compared with =, not LIKE, so wildcards in them are
            ' not expanded.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The column name is derived from the parameter name, for example
                ' "@fldOperatorMaster" gives "[fldOperatorMaster] = @fldOperatorMaster".
                arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next
            ' With no parameters the result is the whole table, the same as the unfiltered
            ' overload.
            If arFilter.Count > 0 Then sbSQL &= " WHERE " & Join(arFilter.ToArray, " AND ")

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                ' Binding the caller's objects means their values, types and sizes are sent
                ' exactly as the caller configured them.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dtData = New clsDtOPERATOR
                    daTableAdapter.Fill(dtData)
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dtData

    End Function

    ''' <summary>
    ''' Overload. Get DataTable using sort string. Sort string can contain any valid sort expression 
    ''' usable on a DataView sort property.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams As SqlParameter()) As clsDtOPERATOR

        Dim dtData As clsDtOPERATOR

        Dim sbSQL As String
        Dim spParam As SqlParameter

        Try
            Dim arFilter As New List(Of String)
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Equality only, as in GetDataTable with parameters; only the sort text differs.
                arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next
            If arFilter.Count > 0 Then sbSQL &= " WHERE " & Join(arFilter.ToArray, " AND ")
            ' ORDER BY must follow WHERE in SQL, so this append has to stay after the filter is
            ' joined. For example, @fldOperatorMaster with strOrderBy "[fldOperatorName]" gives
            ' "... WHERE [fldOperatorMaster] = @fldOperatorMaster ORDER BY [fldOperatorName]".
            sbSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                ' The sort text is not a parameter; only the filter values are bound.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dtData = New clsDtOPERATOR
                    daTableAdapter.Fill(dtData)
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dtData

    End Function

    ''' <summary>
    ''' Overload. Get a DataTable instance. 
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams As SqlParameter()) As clsDtOPERATOR
        Dim dtData As clsDtOPERATOR
        Dim sbSQL As String
        Dim spParam As SqlParameter

        Try
            Dim arFilter As New List(Of String)
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' LIKE or = is chosen per parameter, so mixed filters combine. A String name
                ' pattern and a Boolean active flag, for example, give "[fldOperatorName] LIKE
                ' @fldOperatorName AND [fldOperatorActive] = @fldOperatorActive".
                If TypeOf spParam.Value Is String Then
                    arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next
            If arFilter.Count > 0 Then sbSQL &= " WHERE " & Join(arFilter.ToArray, " AND ")

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dtData = New clsDtOPERATOR
                    ' Every matching row is returned; an empty table means no operator matched.
                    daTableAdapter.Fill(dtData)
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dtData

    End Function

    ''' <summary>
    ''' Overload. Get DataTable using sort string. Sort string can contain any valid sort expression 
    ''' usable on a DataView sort property.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams As SqlParameter()) As clsDtOPERATOR

        Dim dtData As clsDtOPERATOR

        Dim sbSQL As String
        Dim spParam As SqlParameter

        Try
            Dim arFilter As New List(Of String)
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    ' Same per-parameter choice as GetDataTableLike: string values use LIKE with
                    ' caller-supplied wildcards.
                    arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    arFilter.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next
            If arFilter.Count > 0 Then sbSQL &= " WHERE " & Join(arFilter.ToArray, " AND ")
            ' The server sorts after applying the LIKE filter. strOrderBy follows the same rule as
            ' in the other Sort overloads and must come after the WHERE text.
            sbSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dtData = New clsDtOPERATOR
                    daTableAdapter.Fill(dtData)
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dtData

    End Function

#End Region

#Region "  Data Reader - FK bulk  "

    ''' <summary>
    ''' Overload. Get a DataTable instance using a FK. 
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                              ByVal shtfldOperatorCode As Short) As clsDtOPERATOR

        Dim dtData As clsDtOPERATOR

        Try
            Dim sbSQL As String
            ' Same filter as the primary-key GetDataRow, but every matching row is returned as a
            ' table rather than only the first.
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode"

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                ' The Short is sent as SmallInt; a code with no match gives an empty table.
                cmdSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dtData = New clsDtOPERATOR
                    daTableAdapter.Fill(dtData)
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dtData

    End Function

    ''' <summary>
    ''' Overload. Get DataTable using sort string using FK. 
    ''' Sort string can contain any valid sort expression usable on a DataView sort property.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal shtfldOperatorCode As Short) As clsDtOPERATOR

        Dim dtData As clsDtOPERATOR

        Try
            Dim sbSQL As String
            ' Only the key is a parameter. The ORDER BY text is literal and sits after WHERE, so
            ' strOrderBy must be a valid sort list for the query to run.
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] WHERE [fldOperatorCode] = @fldOperatorCode ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                ' The placeholder name here must match the one in the SQL text above exactly.
                cmdSelect.Parameters.AddWithValue("@fldOperatorCode", shtfldOperatorCode)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dtData = New clsDtOPERATOR
                    daTableAdapter.Fill(dtData)
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataTable: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dtData

    End Function


#End Region

#Region "  Data Set - bulk  "

    ''' <summary>
    ''' Loads every operator into a new typed dataset, using the caller's transaction; unlike
    ''' GetRecordLike, it applies no filter.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction) As clsDsOPERATOR

        Dim dsData As clsDsOPERATOR

        Try
            Dim sbSQL As String
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR]"

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dsData = New clsDsOPERATOR
                    ' The table name "OPERATOR" directs the rows into the dataset's table of that
                    ' name, so callers read them from that table.
                    daTableAdapter.Fill(dsData, "OPERATOR")
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            ' Failures are wrapped with this method's name and the original exception kept as
            ' InnerException.
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Same as GetDataSet, but rows come back in the order given by strOrderBy, which is
    ''' concatenated into the SQL text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction) As clsDsOPERATOR

        Dim dsData As clsDsOPERATOR

        Try
            Dim sbSQL As String
            ' strOrderBy must be a valid SQL ORDER BY list; an empty or malformed string makes the
            ' server reject the query.
            sbSQL = "SELECT [fldOperatorCode], [fldOperatorName], [fldOperatorPassword], [fldOperatorMaster], [fldOperatorActive], [fldOperatorDomainUser], [fldOperatorMSAGraderCode], [fldOperatorDomainIdentifier], [OperatorPreviledge] FROM [OPERATOR] ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(sbSQL, scConnection, stTransaction)
                Using daTableAdapter As New SqlDataAdapter(cmdSelect)
                    dsData = New clsDsOPERATOR
                    ' The sorted rows keep their server order inside the dataset's OPERATOR table.
                    daTableAdapter.Fill(dsData, "OPERATOR")
                End Using
            End Using

        Catch Exception As System.Threading.ThreadAbortException
            Throw
        Catch Exception As Exception
            Throw New ApplicationException("clsDbOPERATOR.GetDataSet: " & _
                                           "Error retrieving data from table ""OPERATOR"": " & Exception.Message, Exception)
        End Try

        Return dsData

    End Function

#End Region

End Class
