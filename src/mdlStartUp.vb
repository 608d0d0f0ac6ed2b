Imports System.ServiceProcess

Module mdlStartUp

    '******************************************************************************
    'Purpose:   Load database connection strings and defaults from configuration file
    'Inputs:    None
    'Returns:   None
    '******************************************************************************
    Private Sub LoadConfigurations()
        g_strConnectionString = MyAppSettingsModule.g_AppSettings.SQLConnectionString
        g_strConnectionStringArticleSortie = MyAppSettingsModule.g_AppSettings.SQLConnectionStringArticleSortie
        g_strDefaultVendorID = MyAppSettingsModule.g_AppSettings.DefaultVendorID
        g_Logging = New clsLogging("Logs", "PCSGraderInterface_Log")
    End Sub

    '******************************************************************************
    'Purpose:   The main entry point for the application.
    'Inputs:    None
    'Returns:   None
    '******************************************************************************
    <STAThread()> _
    Sub Main()

        'Load database connection strings and defaults from configuration file
        LoadConfigurations()

        ' Settings load before this branch so both modes use the same values. The service path
        ' skips the connection checks and the schema upgrade.
        If My.Application.CommandLineArgs.Contains("-s") Then
            ServiceMain()
        Else
            ApplicationMain()
        End If
    End Sub

    Sub ApplicationMain()

        'Connection to the first database
        Do While clsMethods.ConnectToDatabase(g_strConnectionString) = False
            ' The connection is tried again only when the dialog returns Yes; any other answer
            ' ends startup without opening the main window.
            Dim objfrmDatabaseConnection As New frmDatabaseConnection(True)
            If objfrmDatabaseConnection.ShowDialog() = DialogResult.Yes Then
                Continue Do
            Else
                Exit Sub
            End If
        Loop

        'Connection to the second database
        Do While clsMethods.ConnectToDatabase(g_strConnectionStringArticleSortie) = False
            ' The second database is checked only once the first connects, with the same retry
            ' rule.
            Dim frmDatabaseConnection As New frmDatabaseConnection(False)
            If frmDatabaseConnection.ShowDialog() = DialogResult.Yes Then
                Continue Do
            Else
                Exit Sub
            End If
        Loop

        'Database upgrade 
        Try
            ' A failed upgrade only shows its message; the main window still opens afterwards.
            clsDBUpgrade.CheckDatabaseVersion()

        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try

        'Run main form of application.
        Application.Run(New frmMain())

    End Sub

    Sub ServiceMain()
        Dim ServicesToRun() As ServiceBase

        ServicesToRun = New ServiceBase() {New GraderWinService()}
        ServiceBase.Run(ServicesToRun)
    End Sub
End Module
