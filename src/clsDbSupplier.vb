Friend NotInheritable Class clsDbSupplier

    ''' <summary>
    ''' Returns the codes of the active suppliers, sorted by code, in a plain DataTable with the
    ''' single column fldSupplierCode.
    ''' </summary>
    Friend Shared Function GetSuppliers() As System.Data.DataTable

        Try

            Dim strSQL As String

            strSQL = "SELECT [fldSupplierCode] FROM [Supplier] WHERE fldSupplierActive=1 ORDER BY fldSupplierCode"

            Using cnConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)

                cnConnection.Open()

                Using cmSELECT As New System.Data.SqlClient.SqlCommand(strSQL, cnConnection), _
                           adData As New System.Data.SqlClient.SqlDataAdapter(cmSELECT)

                    GetSuppliers = New System.Data.DataTable("Supplier")
                    adData.Fill(GetSuppliers)

                End Using

                cnConnection.Close()

            End Using ' cnConnection

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbSupplier.GetSuppliers: Error retrieving data from table ""Supplier"": " & ex.Message, ex)

        End Try

    End Function

End Class
