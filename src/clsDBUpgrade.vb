''' <summary>
''' Runs the database upgrade with the global connection string and upgrade list, rethrowing any
''' failure with its type and message.
''' </summary>
Public Class clsDBUpgrade
    Public Shared Sub CheckDatabaseVersion()
        Try
            mdlUpgrade.DoUpgradeDatabase(mdlDeclaration.g_strConnectionString, modDbUpgrade.g_udUpgrades)
        Catch ex As Exception
            Throw New Exception("Failed to check/upgrade database. " & vbCrLf & vbCrLf & "Exception: " & ex.GetType.ToString & vbCrLf & "Message: " & ex.Message)
        End Try
    End Sub
End Class
