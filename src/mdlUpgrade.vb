''' <summary>
''' Brings the database up to the newest version of an UpgradeDatabase: each version newer than the
''' stored one creates its missing tables, adds the missing fields of its existing tables and is
''' then stored, so a failure midway keeps the versions applied before it.
''' </summary>
Public Module mdlUpgrade
    ''' <summary>
    ''' The table that the SelectVersionSql of the upgrades reads.
    ''' </summary>
    Const m_strVersionTable As String = "xDBVersion"

    Public Sub DoUpgradeDatabase(ByVal strConnectionString As String, ByVal udUpgrade As UpgradeDatabase)
        Using scConnection As New SqlClient.SqlConnection(strConnectionString)
            scConnection.Open()

            '>> Read the stored version; no table or no row means nothing has been applied yet.
            Dim vrCurrent As New Version(0, 0)
            Dim blnHasRow As Boolean = False
            If Exists(scConnection, m_strVersionTable, Nothing) Then
                Using scCommand As New SqlClient.SqlCommand(udUpgrade.SelectVersionSql, scConnection)
                    Dim objValue As Object = scCommand.ExecuteScalar()
                    If objValue IsNot Nothing Then
                        blnHasRow = True
                        If Not IsDBNull(objValue) AndAlso CStr(objValue) <> "" Then vrCurrent = New Version(CStr(objValue))
                    End If
                End Using
            End If

            For Each uvVersion As UpgradeVersion In udUpgrade.Versions
                If New Version(uvVersion.Version) > vrCurrent Then
                    For Each utTable As UpgradeTable In uvVersion.Entries
                        ApplyTable(scConnection, utTable)
                    Next

                    '>> Store the version just applied.
                    Using scCommand As New SqlClient.SqlCommand(If(blnHasRow, udUpgrade.UpdateVersionSql, udUpgrade.InsertVersionSql), scConnection)
                        scCommand.Parameters.Add("@Value", SqlDbType.NVarChar).Value = uvVersion.Version
                        scCommand.ExecuteNonQuery()
                    End Using
                    blnHasRow = True
                End If
            Next

            scConnection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Creates a missing table with all its fields, or adds the fields that an existing table lacks.
    ''' </summary>
    Private Sub ApplyTable(ByVal scConnection As SqlClient.SqlConnection, ByVal utTable As UpgradeTable)
        If Not Exists(scConnection, utTable.Name, Nothing) Then
            Dim lstColumns As New List(Of String)
            Dim lstKeys As New List(Of String)
            For Each ufField As UpgradeField In utTable.Entries
                lstColumns.Add(GetFieldSql(ufField, ufField.AllowNull))
                If ufField.IsPrimaryKey Then lstKeys.Add("[" & ufField.Name & "]")
            Next
            If lstKeys.Count > 0 Then lstColumns.Add("CONSTRAINT [PK_" & utTable.Name & "] PRIMARY KEY (" & String.Join(", ", lstKeys) & ")")
            Execute(scConnection, "CREATE TABLE [" & utTable.Name & "] (" & String.Join(", ", lstColumns) & ")")
        Else
            For Each ufField As UpgradeField In utTable.Entries
                ' Existing rows need a value: a NOT NULL field with no default is added as NULL.
                If Not Exists(scConnection, utTable.Name, ufField.Name) Then
                    Execute(scConnection, "ALTER TABLE [" & utTable.Name & "] ADD " & GetFieldSql(ufField, ufField.AllowNull OrElse (ufField.DefaultValue = "" AndAlso Not ufField.IsIdentity)))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' "[Name] type [IDENTITY(1,1)] NULL|NOT NULL [DEFAULT (expression)]"
    ''' </summary>
    Private Function GetFieldSql(ByVal ufField As UpgradeField, ByVal blnAllowNull As Boolean) As String
        Dim strType As String = ufField.DbType.ToString.ToLower
        Select Case ufField.DbType
            Case SqlDbType.NVarChar, SqlDbType.VarChar, SqlDbType.NChar, SqlDbType.Char, SqlDbType.VarBinary, SqlDbType.Binary, SqlDbType.Decimal
                If IsNumeric(ufField.Size) AndAlso CInt(ufField.Size) > 0 Then
                    strType &= "(" & CInt(ufField.Size) & If(ufField.Scale >= 0, "," & ufField.Scale, "") & ")"
                ElseIf ufField.DbType = SqlDbType.NVarChar OrElse ufField.DbType = SqlDbType.VarChar OrElse ufField.DbType = SqlDbType.VarBinary Then
                    strType &= "(max)"
                End If
        End Select

        Return "[" & ufField.Name & "] " & strType & _
               If(ufField.IsIdentity, " IDENTITY(1,1)", "") & _
               If(blnAllowNull, " NULL", " NOT NULL") & _
               If(ufField.DefaultValue <> "", " DEFAULT (" & ufField.DefaultValue & ")", "")
    End Function

    ''' <summary>
    ''' Whether a table exists, or a column of it where strColumnName is given.
    ''' </summary>
    Private Function Exists(ByVal scConnection As SqlClient.SqlConnection, ByVal strTableName As String, ByVal strColumnName As String) As Boolean
        Dim strSql As String = "SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @TableName"
        If strColumnName IsNot Nothing Then strSql = "SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @TableName AND COLUMN_NAME = @ColumnName"

        Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
            scCommand.Parameters.Add("@TableName", SqlDbType.NVarChar).Value = strTableName
            If strColumnName IsNot Nothing Then scCommand.Parameters.Add("@ColumnName", SqlDbType.NVarChar).Value = strColumnName
            Return CInt(scCommand.ExecuteScalar()) > 0
        End Using
    End Function

    Private Sub Execute(ByVal scConnection As SqlClient.SqlConnection, ByVal strSql As String)
        Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
            scCommand.ExecuteNonQuery()
        End Using
    End Sub
End Module
