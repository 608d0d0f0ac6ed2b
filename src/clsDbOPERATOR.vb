Partial Friend NotInheritable Class clsDbOPERATOR

#Region " INSERT "

    ''' <summary>
    '''  Insert record to table "OPERATOR".
    ''' </summary>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="strfldOperatorName"> - varchar(255)</param>
    ''' <param name="strfldOperatorPassword"> - varchar(255)</param>
    ''' <param name="blnfldOperatorMaster"> - bit</param>
    ''' <param name="blnfldOperatorActive"> - bit</param>
    ''' <param name="strfldOperatorDomainUser"> - varchar(255)</param>
    ''' <param name="strfldOperatorMSAGraderCode"> - varchar(255)</param>
    ''' <param name="strfldOperatorDomainIdentifier"> - varchar(255)</param>
    ''' <param name="guidOperatorPreviledge"> - uniqueidentifier</param>
    Friend Shared Sub Insert(ByVal shtfldOperatorCode As Short, _
                        ByVal strfldOperatorName As String, _
                        ByVal strfldOperatorPassword As String, _
                        ByVal blnfldOperatorMaster As Boolean, _
                        ByVal blnfldOperatorActive As Boolean, _
                        ByVal strfldOperatorDomainUser As String, _
                        ByVal strfldOperatorMSAGraderCode As String, _
                        ByVal strfldOperatorDomainIdentifier As String, _
                        ByVal guidOperatorPreviledge As System.Nullable(Of Guid))
        ' A new connection is opened and disposed on every call, so nothing is held between calls
        ' and the row is committed on its own. Disposing at End Using closes the connection even
        ' when an exception leaves the block early.
        Try

            Dim strSQL As String
            ' Columns and VALUES are matched by position. A new column must be added at the same
            ' place in both lists, given a parameter below, and added to the two other Insert
            ' statements so they stay identical.
            strSQL = "INSERT INTO [OPERATOR] (" _
            & "[fldOperatorCode], " _
            & "[fldOperatorName], " _
            & "[fldOperatorPassword], " _
            & "[fldOperatorMaster], " _
            & "[fldOperatorActive], " _
            & "[fldOperatorDomainUser], " _
            & "[fldOperatorMSAGraderCode], " _
            & "[fldOperatorDomainIdentifier], " _
            & "[OperatorPreviledge]) " _
            & "VALUES (@fldOperatorCode, @fldOperatorName, @fldOperatorPassword, @fldOperatorMaster, @fldOperatorActive, @fldOperatorDomainUser, @fldOperatorMSAGraderCode, @fldOperatorDomainIdentifier, @OperatorPreviledge)"

            'create a new connection object using the connection string
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                'open the connection
                scConnection.Open()
                'create a new command object using the sql and the connection object
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Short spans -32768 to 32767, the same range as smallint, so any code passed
                    ' here fits the column.
                    scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                    ' The name is not mapped to DBNull like the other strings. A Nothing name
                    ' leaves the parameter without a value, which SqlClient rejects as not
                    ' supplied, so callers must pass a string.
                    scCommand.Parameters.Add("@fldOperatorName", SqlDbType.VarChar).Value = strfldOperatorName
                    ' Only Nothing becomes NULL, and an empty string is stored as an empty string.
                    ' The same rule holds for the domain user, grader code and domain identifier
                    ' below.
                    If strfldOperatorPassword Is Nothing Then
                        scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = strfldOperatorPassword
                    End If
                    ' Bit parameters send True as 1 and False as 0.
                    scCommand.Parameters.Add("@fldOperatorMaster", SqlDbType.Bit).Value = blnfldOperatorMaster
                    scCommand.Parameters.Add("@fldOperatorActive", SqlDbType.Bit).Value = blnfldOperatorActive
                    If strfldOperatorDomainUser Is Nothing Then
                        scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = strfldOperatorDomainUser
                    End If
                    If strfldOperatorMSAGraderCode Is Nothing Then
                        scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = strfldOperatorMSAGraderCode
                    End If
                    If strfldOperatorDomainIdentifier Is Nothing Then
                        scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = strfldOperatorDomainIdentifier
                    End If
                    ' A privilege without a value becomes NULL; with a value the Guid itself is
                    ' sent.
                    If Not guidOperatorPreviledge.HasValue Then
                        scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = guidOperatorPreviledge
                    End If
                    'execute the sql into the db
                    scCommand.ExecuteNonQuery()

                End Using
                'close the connection object
                scConnection.Close()

            End Using
        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            ' Every failure, including a failed Open, is rethrown as ApplicationException with the
            ' method name before the message and the original kept as InnerException. Callers
            ' needing SqlException details such as the error number read them from InnerException.
            ' ThreadAbortException is caught first so it passes through without this wrapping.
            Throw New System.ApplicationException("clsDbOPERATOR.Insert: Error inserting record to table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    '''  Insert record to table "OPERATOR". Use connection object passed.
    ''' </summary>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="strfldOperatorName"> - varchar(255)</param>
    ''' <param name="strfldOperatorPassword"> - varchar(255)</param>
    ''' <param name="blnfldOperatorMaster"> - bit</param>
    ''' <param name="blnfldOperatorActive"> - bit</param>
    ''' <param name="strfldOperatorDomainUser"> - varchar(255)</param>
    ''' <param name="strfldOperatorMSAGraderCode"> - varchar(255)</param>
    ''' <param name="strfldOperatorDomainIdentifier"> - varchar(255)</param>
    ''' <param name="guidOperatorPreviledge"> - uniqueidentifier</param>
    ''' <remarks>Connection object must be valid and open.</remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal shtfldOperatorCode As Short, _
                        ByVal strfldOperatorName As String, _
                        ByVal strfldOperatorPassword As String, _
                        ByVal blnfldOperatorMaster As Boolean, _
                        ByVal blnfldOperatorActive As Boolean, _
                        ByVal strfldOperatorDomainUser As String, _
                        ByVal strfldOperatorMSAGraderCode As String, _
                        ByVal strfldOperatorDomainIdentifier As String, _
                        ByVal guidOperatorPreviledge As System.Nullable(Of Guid))
        ' The caller owns the connection. It must already be open, and this method neither opens
        ' nor closes it. If the connection has a pending local transaction, SqlClient refuses a
        ' command that is not enlisted in it, so use the transaction overload in that case.
        Try

            Dim strSQL As String
            ' This is the same statement as the Insert that opens its own connection, so keep both
            ' texts in step when the table changes.
            strSQL = "INSERT INTO [OPERATOR] (" _
            & "[fldOperatorCode], " _
            & "[fldOperatorName], " _
            & "[fldOperatorPassword], " _
            & "[fldOperatorMaster], " _
            & "[fldOperatorActive], " _
            & "[fldOperatorDomainUser], " _
            & "[fldOperatorMSAGraderCode], " _
            & "[fldOperatorDomainIdentifier], " _
            & "[OperatorPreviledge]) " _
            & "VALUES (@fldOperatorCode, @fldOperatorName, @fldOperatorPassword, @fldOperatorMaster, @fldOperatorActive, @fldOperatorDomainUser, @fldOperatorMSAGraderCode, @fldOperatorDomainIdentifier, @OperatorPreviledge)"

            'create a new command object using the sql and the connection object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scCommand.Parameters.Add("@fldOperatorName", SqlDbType.VarChar).Value = strfldOperatorName
                If strfldOperatorPassword Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = strfldOperatorPassword
                End If
                scCommand.Parameters.Add("@fldOperatorMaster", SqlDbType.Bit).Value = blnfldOperatorMaster
                scCommand.Parameters.Add("@fldOperatorActive", SqlDbType.Bit).Value = blnfldOperatorActive
                If strfldOperatorDomainUser Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = strfldOperatorDomainUser
                End If
                If strfldOperatorMSAGraderCode Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = strfldOperatorMSAGraderCode
                End If
                If strfldOperatorDomainIdentifier Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = strfldOperatorDomainIdentifier
                End If
                If Not guidOperatorPreviledge.HasValue Then
                    scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = guidOperatorPreviledge
                End If
                'execute the sql into the db
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            ' The caller's connection stays open after a failure, and the caller decides whether
            ' to keep using it.
            Throw New System.ApplicationException("clsDbOPERATOR.Insert: Error inserting record to table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    '''  Insert record to table "OPERATOR". Use connection and transaction objects passed.
    ''' </summary>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="strfldOperatorName"> - varchar(255)</param>
    ''' <param name="strfldOperatorPassword"> - varchar(255)</param>
    ''' <param name="blnfldOperatorMaster"> - bit</param>
    ''' <param name="blnfldOperatorActive"> - bit</param>
    ''' <param name="strfldOperatorDomainUser"> - varchar(255)</param>
    ''' <param name="strfldOperatorMSAGraderCode"> - varchar(255)</param>
    ''' <param name="strfldOperatorDomainIdentifier"> - varchar(255)</param>
    ''' <param name="guidOperatorPreviledge"> - uniqueidentifier</param>
    ''' <remarks>Connection and transaction objects must be valid.</remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                    ByVal stTransaction As SqlClient.SqlTransaction, _
                        ByVal shtfldOperatorCode As Short, _
                        ByVal strfldOperatorName As String, _
                        ByVal strfldOperatorPassword As String, _
                        ByVal blnfldOperatorMaster As Boolean, _
                        ByVal blnfldOperatorActive As Boolean, _
                        ByVal strfldOperatorDomainUser As String, _
                        ByVal strfldOperatorMSAGraderCode As String, _
                        ByVal strfldOperatorDomainIdentifier As String, _
                        ByVal guidOperatorPreviledge As System.Nullable(Of Guid))
        ' The row is written inside the caller's transaction and is not committed here. It becomes
        ' permanent only when the caller commits, and a rollback removes it. The transaction must
        ' belong to scConnection, otherwise SqlClient throws when the command runs.
        Try

            Dim strSQL As String
            strSQL = "INSERT INTO [OPERATOR] (" _
            & "[fldOperatorCode], " _
            & "[fldOperatorName], " _
            & "[fldOperatorPassword], " _
            & "[fldOperatorMaster], " _
            & "[fldOperatorActive], " _
            & "[fldOperatorDomainUser], " _
            & "[fldOperatorMSAGraderCode], " _
            & "[fldOperatorDomainIdentifier], " _
            & "[OperatorPreviledge]) " _
            & "VALUES (@fldOperatorCode, @fldOperatorName, @fldOperatorPassword, @fldOperatorMaster, @fldOperatorActive, @fldOperatorDomainUser, @fldOperatorMSAGraderCode, @fldOperatorDomainIdentifier, @OperatorPreviledge)"

            'create a new command object using the sql and the connection object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scCommand.Parameters.Add("@fldOperatorName", SqlDbType.VarChar).Value = strfldOperatorName
                If strfldOperatorPassword Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = strfldOperatorPassword
                End If
                scCommand.Parameters.Add("@fldOperatorMaster", SqlDbType.Bit).Value = blnfldOperatorMaster
                scCommand.Parameters.Add("@fldOperatorActive", SqlDbType.Bit).Value = blnfldOperatorActive
                If strfldOperatorDomainUser Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = strfldOperatorDomainUser
                End If
                If strfldOperatorMSAGraderCode Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = strfldOperatorMSAGraderCode
                End If
                If strfldOperatorDomainIdentifier Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = strfldOperatorDomainIdentifier
                End If
                If Not guidOperatorPreviledge.HasValue Then
                    scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = guidOperatorPreviledge
                End If
                'execute the sql into the db
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            ' This method never commits or rolls back. After an exception the caller decides
            ' whether to roll back the whole transaction.
            Throw New System.ApplicationException("clsDbOPERATOR.Insert: Error inserting record to table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region " UPDATE "

    ''' <summary>
    '''  Update table "OPERATOR".
    ''' </summary>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="strfldOperatorName"> - varchar(255)</param>
    ''' <param name="strfldOperatorPassword"> - varchar(255)</param>
    ''' <param name="blnfldOperatorMaster"> - bit</param>
    ''' <param name="blnfldOperatorActive"> - bit</param>
    ''' <param name="strfldOperatorDomainUser"> - varchar(255)</param>
    ''' <param name="strfldOperatorMSAGraderCode"> - varchar(255)</param>
    ''' <param name="strfldOperatorDomainIdentifier"> - varchar(255)</param>
    ''' <param name="guidOperatorPreviledge"> - uniqueidentifier</param>
    Friend Shared Sub Update(ByVal shtfldOperatorCode As Short, _
                        ByVal strfldOperatorName As String, _
                        ByVal strfldOperatorPassword As String, _
                        ByVal blnfldOperatorMaster As Boolean, _
                        ByVal blnfldOperatorActive As Boolean, _
                        ByVal strfldOperatorDomainUser As String, _
                        ByVal strfldOperatorMSAGraderCode As String, _
                        ByVal strfldOperatorDomainIdentifier As String, _
                        ByVal guidOperatorPreviledge As System.Nullable(Of Guid))
        ' Every column except the code is overwritten. Passing Nothing for a string, or a
        ' privilege without a value, clears that column to NULL. To change only some fields
        ' without resending the rest, use the ParamArray overload.
        Try

            Dim strSQL As String
            ' The code appears only in WHERE, so this statement never changes an operator's code.
            ' The affected row count is not checked, so an unknown code updates nothing and raises
            ' no error.
            strSQL = "UPDATE [OPERATOR] SET " _
            & "[fldOperatorName] = @fldOperatorName, " _
            & "[fldOperatorPassword] = @fldOperatorPassword, " _
            & "[fldOperatorMaster] = @fldOperatorMaster, " _
            & "[fldOperatorActive] = @fldOperatorActive, " _
            & "[fldOperatorDomainUser] = @fldOperatorDomainUser, " _
            & "[fldOperatorMSAGraderCode] = @fldOperatorMSAGraderCode, " _
            & "[fldOperatorDomainIdentifier] = @fldOperatorDomainIdentifier, " _
            & "[OperatorPreviledge] = @OperatorPreviledge " _
            & "WHERE [fldOperatorCode] = @fldOperatorCode"

            'create a new connection object using the connection string
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                'open the connection
                scConnection.Open()
                'create a new command object using the sql and the connection object
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' The code matches exactly one row only if the table keeps codes unique.
                    ' Otherwise every row with this code receives the same values.
                    scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                    scCommand.Parameters.Add("@fldOperatorName", SqlDbType.VarChar).Value = strfldOperatorName
                    If strfldOperatorPassword Is Nothing Then
                        scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = strfldOperatorPassword
                    End If
                    scCommand.Parameters.Add("@fldOperatorMaster", SqlDbType.Bit).Value = blnfldOperatorMaster
                    scCommand.Parameters.Add("@fldOperatorActive", SqlDbType.Bit).Value = blnfldOperatorActive
                    If strfldOperatorDomainUser Is Nothing Then
                        scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = strfldOperatorDomainUser
                    End If
                    If strfldOperatorMSAGraderCode Is Nothing Then
                        scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = strfldOperatorMSAGraderCode
                    End If
                    If strfldOperatorDomainIdentifier Is Nothing Then
                        scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = strfldOperatorDomainIdentifier
                    End If
                    If Not guidOperatorPreviledge.HasValue Then
                        scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = guidOperatorPreviledge
                    End If
                    'execute the sql into the db
                    scCommand.ExecuteNonQuery()

                End Using
                'close the connection object
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            ' An error from the server keeps its own text after the method prefix, so searching
            ' logs for the server message still works.
            Throw New System.ApplicationException("clsDbOPERATOR.Update: Error updating record in table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    '''  Update table "OPERATOR" setting only the specified fields.
    ''' </summary>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="aspParams">Array of SqlParameters. Parameter name must be the same as the field name it is going to update prefixed by "@".</param>
    Friend Shared Sub Update(ByVal shtfldOperatorCode As Short, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Only the columns named by the parameters are written and all others keep their stored
        ' values. Two parameters @fldOperatorActive and @fldOperatorName give "UPDATE [OPERATOR]
        ' SET [fldOperatorActive] = @fldOperatorActive, [fldOperatorName] = @fldOperatorName WHERE
        ' [fldOperatorCode] = @fldOperatorCode". The SET list follows the order the parameters
        ' were passed in.
        Dim strSQL As String
        Dim splFieldsToUpdate As New List(Of String)
        Try

            ' With no parameters the loop adds nothing, so the statement becomes "UPDATE
            ' [OPERATOR] SET  WHERE ...". The server rejects that, and the caller gets an
            ' ApplicationException.
            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure that parameter name starts with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try, so the general catch below wraps it a second
                    ' time. The caller sees "clsDbOPERATOR.Update: Error updating record in table
                    ' "OPERATOR": Parameter name missing leading '@'..." and no statement has
                    ' reached the database yet.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The column name is the parameter name with every leading '@' removed, placed
                    ' between brackets. For example, @fldOperatorActive becomes
                    ' "[fldOperatorActive] = @fldOperatorActive". A name that matches no column is
                    ' not caught here; it fails on the server and is wrapped like any other error.
                    splFieldsToUpdate.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            strSQL = "UPDATE [OPERATOR] SET " _
            & String.Join(", ", splFieldsToUpdate.ToArray) _
            & " WHERE [fldOperatorCode] = @fldOperatorCode"

            'create a new connection object using the connection string
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                'open the connection
                scConnection.Open()
                'create a new command object using the sql and the connection object
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                    ' Each caller parameter joins this command's collection, and a SqlParameter
                    ' can belong to only one collection at a time. Callers therefore build fresh
                    ' parameter objects for every call. A parameter whose Value is Nothing counts
                    ' as not supplied, so callers pass DBNull.Value to set a column to NULL.
                    scCommand.Parameters.AddRange(aspParams)
                    'execute the sql into the db
                    scCommand.ExecuteNonQuery()

                End Using
                'close the connection object
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbOPERATOR.Update: Error updating record in table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    '''  Update table "OPERATOR"
    ''' </summary>
    ''' <param name="scConnection">Connection object. Must be valid and OPEN</param>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="strfldOperatorName"> - varchar(255)</param>
    ''' <param name="strfldOperatorPassword"> - varchar(255)</param>
    ''' <param name="blnfldOperatorMaster"> - bit</param>
    ''' <param name="blnfldOperatorActive"> - bit</param>
    ''' <param name="strfldOperatorDomainUser"> - varchar(255)</param>
    ''' <param name="strfldOperatorMSAGraderCode"> - varchar(255)</param>
    ''' <param name="strfldOperatorDomainIdentifier"> - varchar(255)</param>
    ''' <param name="guidOperatorPreviledge"> - uniqueidentifier</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal shtfldOperatorCode As Short, _
                        ByVal strfldOperatorName As String, _
                        ByVal strfldOperatorPassword As String, _
                        ByVal blnfldOperatorMaster As Boolean, _
                        ByVal blnfldOperatorActive As Boolean, _
                        ByVal strfldOperatorDomainUser As String, _
                        ByVal strfldOperatorMSAGraderCode As String, _
                        ByVal strfldOperatorDomainIdentifier As String, _
                        ByVal guidOperatorPreviledge As System.Nullable(Of Guid))
        ' The caller owns the open connection, which is left open afterwards. Every column except
        ' the code is overwritten, exactly as in the overload that opens its own connection.
        Try

            Dim strSQL As String
            ' This is the same SET list as the other full Update statements, so a column added
            ' here must be added to all three along with its parameter.
            strSQL = "UPDATE [OPERATOR] SET " _
            & "[fldOperatorName] = @fldOperatorName, " _
            & "[fldOperatorPassword] = @fldOperatorPassword, " _
            & "[fldOperatorMaster] = @fldOperatorMaster, " _
            & "[fldOperatorActive] = @fldOperatorActive, " _
            & "[fldOperatorDomainUser] = @fldOperatorDomainUser, " _
            & "[fldOperatorMSAGraderCode] = @fldOperatorMSAGraderCode, " _
            & "[fldOperatorDomainIdentifier] = @fldOperatorDomainIdentifier, " _
            & "[OperatorPreviledge] = @OperatorPreviledge " _
            & "WHERE [fldOperatorCode] = @fldOperatorCode"

            'create a new command object using the sql and the connection object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scCommand.Parameters.Add("@fldOperatorName", SqlDbType.VarChar).Value = strfldOperatorName
                If strfldOperatorPassword Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = strfldOperatorPassword
                End If
                scCommand.Parameters.Add("@fldOperatorMaster", SqlDbType.Bit).Value = blnfldOperatorMaster
                scCommand.Parameters.Add("@fldOperatorActive", SqlDbType.Bit).Value = blnfldOperatorActive
                If strfldOperatorDomainUser Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = strfldOperatorDomainUser
                End If
                If strfldOperatorMSAGraderCode Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = strfldOperatorMSAGraderCode
                End If
                If strfldOperatorDomainIdentifier Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = strfldOperatorDomainIdentifier
                End If
                If Not guidOperatorPreviledge.HasValue Then
                    scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = guidOperatorPreviledge
                End If
                'execute the sql into the db
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbOPERATOR.Update: Error updating record in table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    '''  Update table "OPERATOR" setting only the specified fields.
    ''' </summary>
    ''' <param name="scConnection">Connection object. Must be valid and OPEN</param>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="aspParams">Array of SqlParameters. Parameter name must be the same as the field name it is going to update prefixed by "@".</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal shtfldOperatorCode As Short, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' This is the same name-driven SET list as the overload that opens its own connection, run
        ' on the caller's open connection, which stays open afterwards.
        Dim strSQL As String
        Dim splFieldsToUpdate As New List(Of String)
        Try

            ' The prefix check runs before any command is created, so a bad name fails without
            ' touching the database.
            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure that parameter name starts with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    splFieldsToUpdate.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            strSQL = "UPDATE [OPERATOR] SET " _
            & String.Join(", ", splFieldsToUpdate.ToArray) _
            & " WHERE [fldOperatorCode] = @fldOperatorCode"

            'create a new command object using the sql and the connection object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scCommand.Parameters.AddRange(aspParams)
                'execute the sql into the db
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbOPERATOR.Update: Error updating record in table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    '''  Update table "OPERATOR"
    ''' </summary>
    ''' <param name="scConnection">Connection object. Must be valid and OPEN</param>
    ''' <param name="stTransaction">Transaction object. Must be valid.</param>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="strfldOperatorName"> - varchar(255)</param>
    ''' <param name="strfldOperatorPassword"> - varchar(255)</param>
    ''' <param name="blnfldOperatorMaster"> - bit</param>
    ''' <param name="blnfldOperatorActive"> - bit</param>
    ''' <param name="strfldOperatorDomainUser"> - varchar(255)</param>
    ''' <param name="strfldOperatorMSAGraderCode"> - varchar(255)</param>
    ''' <param name="strfldOperatorDomainIdentifier"> - varchar(255)</param>
    ''' <param name="guidOperatorPreviledge"> - uniqueidentifier</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                   ByVal stTransaction As SqlClient.SqlTransaction, _
                        ByVal shtfldOperatorCode As Short, _
                        ByVal strfldOperatorName As String, _
                        ByVal strfldOperatorPassword As String, _
                        ByVal blnfldOperatorMaster As Boolean, _
                        ByVal blnfldOperatorActive As Boolean, _
                        ByVal strfldOperatorDomainUser As String, _
                        ByVal strfldOperatorMSAGraderCode As String, _
                        ByVal strfldOperatorDomainIdentifier As String, _
                        ByVal guidOperatorPreviledge As System.Nullable(Of Guid))
        ' This is the full overwrite of all columns except the code, run inside the caller's
        ' transaction. The change is visible to other sessions only after the caller commits.
        Try

            Dim strSQL As String
            strSQL = "UPDATE [OPERATOR] SET " _
            & "[fldOperatorName] = @fldOperatorName, " _
            & "[fldOperatorPassword] = @fldOperatorPassword, " _
            & "[fldOperatorMaster] = @fldOperatorMaster, " _
            & "[fldOperatorActive] = @fldOperatorActive, " _
            & "[fldOperatorDomainUser] = @fldOperatorDomainUser, " _
            & "[fldOperatorMSAGraderCode] = @fldOperatorMSAGraderCode, " _
            & "[fldOperatorDomainIdentifier] = @fldOperatorDomainIdentifier, " _
            & "[OperatorPreviledge] = @OperatorPreviledge " _
            & "WHERE [fldOperatorCode] = @fldOperatorCode"

            'create a new command object using the sql and the connection object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                scCommand.Parameters.Add("@fldOperatorName", SqlDbType.VarChar).Value = strfldOperatorName
                If strfldOperatorPassword Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorPassword", SqlDbType.VarChar).Value = strfldOperatorPassword
                End If
                scCommand.Parameters.Add("@fldOperatorMaster", SqlDbType.Bit).Value = blnfldOperatorMaster
                scCommand.Parameters.Add("@fldOperatorActive", SqlDbType.Bit).Value = blnfldOperatorActive
                If strfldOperatorDomainUser Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorDomainUser", SqlDbType.VarChar).Value = strfldOperatorDomainUser
                End If
                If strfldOperatorMSAGraderCode Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorMSAGraderCode", SqlDbType.VarChar).Value = strfldOperatorMSAGraderCode
                End If
                If strfldOperatorDomainIdentifier Is Nothing Then
                    scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldOperatorDomainIdentifier", SqlDbType.VarChar).Value = strfldOperatorDomainIdentifier
                End If
                If Not guidOperatorPreviledge.HasValue Then
                    scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@OperatorPreviledge", SqlDbType.UniqueIdentifier).Value = guidOperatorPreviledge
                End If
                'execute the sql into the db
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            ' The transaction is left as it is, and rolling back after a failure is the caller's
            ' decision.
            Throw New System.ApplicationException("clsDbOPERATOR.Update: Error updating record in table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    '''  Update table "OPERATOR" setting only the specified fields.
    ''' </summary>
    ''' <param name="scConnection">Connection object. Must be valid and OPEN</param>
    ''' <param name="stTransaction">Transaction object. Must be valid.</param>
    ''' <param name="shtfldOperatorCode"> - smallint</param>
    ''' <param name="aspParams">Array of SqlParameters. Parameter name must be the same as the field name it is going to update prefixed by "@".</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                   ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal shtfldOperatorCode As Short, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' This is the name-driven SET list run inside the caller's transaction. The empty-list and
        ' missing-prefix rules are the same as in the other ParamArray overloads.
        Dim strSQL As String
        Dim splFieldsToUpdate As New List(Of String)
        Try

            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure that parameter name starts with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    splFieldsToUpdate.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            strSQL = "UPDATE [OPERATOR] SET " _
            & String.Join(", ", splFieldsToUpdate.ToArray) _
            & " WHERE [fldOperatorCode] = @fldOperatorCode"

            'create a new command object using the sql and the connection object
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                ' The code parameter and the caller's parameters share one collection. The
                ' caller's parameter objects stay attached to this command's collection, so they
                ' cannot be added to another command.
                scCommand.Parameters.AddRange(aspParams)
                'execute the sql into the db
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            'wow! didnt know this was still around! dont do anything
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException("clsDbOPERATOR.Update: Error updating record in table ""OPERATOR"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

End Class
