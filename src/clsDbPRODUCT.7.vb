Partial Friend NotInheritable Class clsDbPRODUCT

    '   Update a record in table "PRODUCT"
    '
    '   Parameters: Connection to the database, Value for field "fldProductCode" to identify the record, and
    '   SqlParameters for all the rest of the fields in the table "PRODUCT".
    '
    '   Each SqlParameter should be created with the values to be stored in the record that will be updated.  Use
    '   the constructor with the Sql data type (ie System.Data.SqlDbType.VarChar), name, and value.  For
    '   [nvarchar] fields the size must also be provided, and be exact.
    '   NOTE: the parameter name must be the same as the name of the field it will be used to store,
    '         with the prefix of "@".
    '      For example: "@fldProductCode"
    Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal strfldProductCode As String, ParamArray aspParams() As System.Data.SqlClient.SqlParameter)

        Dim strSQL As String
        Dim sbField As New System.Collections.Generic.List(Of String)

        Try
            For Each spThis As System.Data.SqlClient.SqlParameter In aspParams
                ' Names are checked before any SQL is built, so a bad name stops the update before
                ' anything runs.
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
                End If
                ' Each parameter becomes one assignment, e.g. "@fldDesc" gives "[fldDesc] =
                ' @fldDesc", so the name must match a column.
                sbField.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)
            Next

            strSQL = "UPDATE [PRODUCT] SET " & String.Join(", ", sbField.ToArray) & " WHERE [fldProductCode] = @fldProductCode"

            Using sccmdUpdate As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                sccmdUpdate.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                sccmdUpdate.Parameters.AddRange(aspParams)

                ' The affected row count is ignored, so a product code with no record updates
                ' nothing and raises no error.
                sccmdUpdate.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Rethrown as is so it is not wrapped in the ApplicationException below.
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbPRODUCT.Update: Error updating record in table ""PRODUCT"": " & ex.Message, ex)

        End Try

    End Sub    'Update

End Class
