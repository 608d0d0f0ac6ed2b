' Builds and runs an UPDATE on the PRODUCT table in which each supplied parameter's name names the
' column it sets, and the row is matched by product code.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

    ''' <summary>
    ''' Update a record in table "PRODUCT" by primary key.
    ''' </summary>
    ''' <param name="strfldProductCode">Primary key for record to update</param>
    ''' <param name="aspParams">Array of parameters</param>
    Friend Shared Sub Update(ByVal strfldProductCode As String, ByVal ParamArray aspParams() As SqlParameter)
        Try
            Dim colsUpdate As New List(Of String)

            For Each sp In aspParams
                ' Every parameter must start with "@", because its name doubles as the column name
                ' and the SQL placeholder.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' For example, "@fldPrice" yields "[fldPrice] = @fldPrice". TrimStart strips all
                ' leading "@" characters.
                colsUpdate.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            Dim strSQLUpdate As String = "UPDATE [PRODUCT] SET " & String.Join(", ", colsUpdate.ToArray()) & " WHERE [fldProductCode] = @fldProductCode"

            Using cnMain As New SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmd As New SqlCommand(strSQLUpdate, cnMain)
                    ' The key is bound as VarChar, separately from the caller's values.
                    cmd.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                    cmd.Parameters.AddRange(aspParams)
                    cmd.ExecuteNonQuery()
                End Using

                cnMain.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as is. Other errors are wrapped with the table name and
            ' keep the original exception as the inner one.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record in table ""PRODUCT"": " & ex.Message, ex)
        End Try
    End Sub  'Update

End Class
