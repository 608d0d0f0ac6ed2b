Imports System.Data.SqlClient

Friend NotInheritable Class clsDbBatch

    ''' <summary>
    ''' Create new record in database table "Batch".
    ''' </summary>
    ''' <returns>
    ''' <see cref="Int64"/>: Primary key value of inserted record in database table "Batch".
    ''' </returns>
    ''' <remarks>
    ''' This method will open new <see cref="SqlConnection">SqlConnection</see> to database,
    ''' will insert record to table "Batch", read value of inserted key column "Batch.fldBatchID" and close the <see cref="SqlConnection">SqlConnection</see>.
    ''' </remarks>
    Friend Shared Function Insert _
        (ByVal lngfldBatchNo As Long, _
         ByVal dtfldBatchDate As Date, _
         ByVal strfldBatchDescription As String, _
         ByVal strfldBatchNote As String, _
         ByVal blnfldBatchClosed As Boolean, _
         ByVal shtfldBatchStatus As Short, _
         ByVal intfldBatchPieces As Integer, _
         ByVal intfldBatchCartons As Integer, _
         ByVal blnfldBatchExport As Boolean, _
         ByVal decfldBatchNetWeight As Decimal, _
         ByVal decfldBatchTareWeight As Decimal, _
         ByVal decfldBatchValue As Decimal, _
         ByVal blnfldBatchActive As Boolean, _
         ByVal shtfldOperatorCode As Short, _
         ByVal intfldBatchTransactions As Integer) _
            As Long

        Dim lngKey As Long

        Try

            Dim strsqlINSERT As String = "INSERT INTO [Batch] ([fldBatchNo], [fldBatchDate], " & _
                "[fldBatchDescription], [fldBatchNote], " & _
                "[fldBatchClosed], [fldBatchStatus], " & _
                "[fldBatchPieces], [fldBatchCartons], " & _
                "[fldBatchExport], [fldBatchNetWeight], " & _
                "[fldBatchTareWeight], [fldBatchValue], " & _
                "[fldBatchActive], [fldOperatorCode], " & _
                "[fldBatchTransactions]) " & _
           "VALUES (@fldBatchNo, @fldBatchDate, " & _
                "@fldBatchDescription, @fldBatchNote, " & _
                "@fldBatchClosed, @fldBatchStatus, " & _
                "@fldBatchPieces, @fldBatchCartons, " & _
                "@fldBatchExport, @fldBatchNetWeight, " & _
                "@fldBatchTareWeight, @fldBatchValue, " & _
                "@fldBatchActive, @fldOperatorCode, " & _
                "@fldBatchTransactions)"

            Using cnn As _
                New SqlConnection(g_strConnectionString)
                cnn.Open()

                Using cmd As _
                    New SqlCommand(strsqlINSERT, cnn)

                    cmd.Parameters.Add("@fldBatchNo", SqlDbType.BigInt).Value = lngfldBatchNo
                    cmd.Parameters.Add("@fldBatchDate", SqlDbType.DateTime).Value = dtfldBatchDate
                    If (strfldBatchDescription Is Nothing) Then
                        cmd.Parameters.Add("@fldBatchDescription", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldBatchDescription", SqlDbType.VarChar).Value = strfldBatchDescription
                    End If
                    If (strfldBatchNote Is Nothing) Then
                        cmd.Parameters.Add("@fldBatchNote", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@fldBatchNote", SqlDbType.VarChar).Value = strfldBatchNote
                    End If
                    cmd.Parameters.Add("@fldBatchClosed", SqlDbType.Bit).Value = blnfldBatchClosed
                    cmd.Parameters.Add("@fldBatchStatus", SqlDbType.SmallInt).Value = shtfldBatchStatus
                    cmd.Parameters.Add("@fldBatchPieces", SqlDbType.Int).Value = intfldBatchPieces
                    cmd.Parameters.Add("@fldBatchCartons", SqlDbType.Int).Value = intfldBatchCartons
                    cmd.Parameters.Add("@fldBatchExport", SqlDbType.Bit).Value = blnfldBatchExport
                    cmd.Parameters.Add("@fldBatchNetWeight", SqlDbType.Money).Value = decfldBatchNetWeight
                    cmd.Parameters.Add("@fldBatchTareWeight", SqlDbType.Money).Value = decfldBatchTareWeight
                    cmd.Parameters.Add("@fldBatchValue", SqlDbType.Money).Value = decfldBatchValue
                    cmd.Parameters.Add("@fldBatchActive", SqlDbType.Bit).Value = blnfldBatchActive
                    cmd.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                    cmd.Parameters.Add("@fldBatchTransactions", SqlDbType.Int).Value = intfldBatchTransactions

                    cmd.ExecuteNonQuery()

                End Using

                ' @@Identity belongs to the session, so it is read on the connection that ran
                ' the INSERT.
                Using cmd As _
                    New SqlCommand("SELECT @@Identity", cnn)

                    lngKey = CType(cmd.ExecuteScalar(), System.Int64)

                End Using

                cnn.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbBatch.Insert: Error inserting record to table ""Batch"": " & ex.Message, ex)
        End Try

        Return lngKey

    End Function

    ''' <summary>
    ''' Returns all rows where every given column equals its parameter, combined with AND. With no
    ''' parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As DataTable

        Dim dtBatch As DataTable

        Try
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstrParams As New List(Of String)

            strSQL = "SELECT [fldBatchID], " & _
                        "[fldBatchNo], [fldBatchDate], " & _
                        "[fldBatchDescription], [fldBatchNote], " & _
                        "[fldBatchClosed], [fldBatchStatus], " & _
                        "[fldBatchPieces], [fldBatchCartons], " & _
                        "[fldBatchExport], [fldBatchNetWeight], " & _
                        "[fldBatchTareWeight], [fldBatchValue], " & _
                        "[fldBatchActive], [fldOperatorCode], " & _
                        "[fldBatchTransactions] " & _
                        "FROM [Batch]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alstrParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alstrParams.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrParams.ToArray, " AND ")
            End If

            Using cnDatabase As New SqlConnection(g_strConnectionString)
                cnDatabase.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnDatabase)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using adpBatch As New SqlDataAdapter(cmdSelect)
                        dtBatch = New DataTable("Batch")
                        adpBatch.Fill(dtBatch)
                    End Using
                End Using
                cnDatabase.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbBatch.GetDataTable: Error retrieving data from table ""Batch"": " & ex.Message, ex)
        End Try

        Return dtBatch
    End Function

End Class
