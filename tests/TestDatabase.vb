Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer) on a free loopback port with a new data folder,
''' so each test begins with catalogs made fresh from src/Database, and points the program's
''' connection globals and settings at it.
''' </summary>
Public NotInheritable Class TestDatabase
    Private Shared s_Process As Process
    Public Shared Property Port As Integer

    Public Shared ReadOnly Property RepoRoot As String
        Get
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        End Get
    End Property

    Public Shared Function ConnectionString(strCatalog As String) As String
        Return "Data Source=127.0.0.1," & Port & "; Initial Catalog=" & strCatalog & "; User ID=sa; Password=test;"
    End Function

    ''' <summary>
    ''' Starts a new stand-in; with blnUpgrade the program's own upgrade then adds its x-tables.
    ''' </summary>
    Public Shared Sub Start(Optional blnUpgrade As Boolean = True)
        StopServer()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()

        Dim strData As String = Path.Combine(Path.GetTempPath(), "pcsgi-db-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strData)
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(RepoRoot, "stubs", "SqlServer", "bin", "Debug", "net48", "SqlServerStandIn.exe") & """ " & Port & " """ & strData & """ """ & Path.Combine(RepoRoot, "src", "Database") & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        s_Process = Process.Start(psi)
        s_Process.BeginErrorReadLine()
        Do
            Dim strLine As String = s_Process.StandardOutput.ReadLine()
            If strLine Is Nothing Then Throw New InvalidOperationException("The SQL Server stand-in did not start.")
            If strLine.StartsWith("listening") Then Exit Do
        Loop

        g_strConnectionString = ConnectionString("PCS_DBC1")
        g_strConnectionStringArticleSortie = ConnectionString("ArticleSortie")
        g_AppSettings.SQLConnectionString = g_strConnectionString
        g_AppSettings.SQLConnectionStringArticleSortie = g_strConnectionStringArticleSortie
        If g_Logging Is Nothing Then g_Logging = New clsLogging(Path.Combine(Path.GetTempPath(), "pcsgi-logs"), "PCSGraderInterface_Log")
        If blnUpgrade Then clsDBUpgrade.CheckDatabaseVersion()
    End Sub

    Public Shared Sub StopServer()
        If s_Process IsNot Nothing AndAlso Not s_Process.HasExited Then s_Process.Kill()
        s_Process = Nothing
    End Sub

    ''' <summary>
    ''' Adds a printer at 127.0.0.1 as frmPrinterAddEdit does and returns its GraderPrinterID.
    ''' </summary>
    Public Shared Function AddPrinter(strNo As String, intLeftBay As Integer, intRightBay As Integer, Optional blnActive As Boolean = True) As Integer
        Return clsDbxGraderPrinters.Insert(strNo, "127.0.0.1", intLeftBay, "", "", "", "", "", "", intRightBay, "", "", "", "", "", "", blnActive)
    End Function

    Public Shared Sub AddOperator(intCode As Integer, strName As String, strTag As String, blnActive As Boolean)
        Query("PCS_DBC1", "INSERT INTO [OPERATOR] ([fldOperatorCode], [fldOperatorName], [fldOperatorMaster], [fldOperatorActive], [fldOperatorMSAGraderCode]) VALUES (@p1, @p2, 0, @p3, @p4)",
              "@p1", intCode, "@p2", strName, "@p3", blnActive, "@p4", If(CObj(strTag), DBNull.Value))
    End Sub

    ''' <summary>
    ''' Runs one statement with parameters given as name/value pairs; a query returns its table.
    ''' </summary>
    Public Shared Function Query(strCatalog As String, strSql As String, ParamArray aobjParams() As Object) As DataTable
        Using cn As New SqlConnection(ConnectionString(strCatalog))
            cn.Open()
            Using cmd As New SqlCommand(strSql, cn)
                For i As Integer = 0 To aobjParams.Length - 1 Step 2
                    cmd.Parameters.AddWithValue(CStr(aobjParams(i)), aobjParams(i + 1))
                Next
                Dim dt As New DataTable()
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                Return dt
            End Using
        End Using
    End Function
End Class
