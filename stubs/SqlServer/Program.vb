' Stand-in for Microsoft SQL Server, used here because none can be had on this machine.
' A small TDS server for System.Data.SqlClient that hands the statements to SQLite: one SQLite
' file per database (Initial Catalog) in DATAFOLDER, created on first use from
' SCRIPTSFOLDER/<Catalog>.sql when that script exists. Listens on 127.0.0.1 only.
'   mono SqlServerStandIn.exe PORT DATAFOLDER [SCRIPTSFOLDER]
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading

Module Program

    Private DataFolder As String
    Private ScriptsFolder As String
    Private ReadOnly CatalogLock As New Object

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: SqlServerStandIn.exe PORT DATAFOLDER [SCRIPTSFOLDER]")
            Return 2
        End If
        Dim port = Integer.Parse(args(0))
        DataFolder = Path.GetFullPath(args(1))
        Directory.CreateDirectory(DataFolder)
        If args.Length > 2 Then ScriptsFolder = Path.GetFullPath(args(2))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Console.Out.Flush()
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim session As New TdsSession(client)
            Dim thread As New Thread(AddressOf session.Run) With {.IsBackground = True}
            thread.Start()
        Loop
    End Function

    ''' <summary>Opens a new SQLite connection to a catalog's file. A file that does not exist yet
    ''' is made from the catalog's script, if there is one, else left empty.</summary>
    Public Function OpenCatalog(name As String) As SqlEngine
        If name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse name.Trim("."c) = "" Then
            Throw New ArgumentException("Invalid database name.")
        End If
        SyncLock CatalogLock
            Dim file = FindFile(DataFolder, name & ".sqlite")
            Dim isNew = file Is Nothing
            If isNew Then file = Path.Combine(DataFolder, name & ".sqlite")
            ' Mono.Data.Sqlite sets journal_mode=DELETE at each Open (it knows no WAL), so the sessions
            ' of one file wait for each other's writes through the busy timeout
            Dim cn As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = file, .Pooling = False}.ToString())
            cn.Open()
            Dim engine As New SqlEngine(cn)
            engine.Exec("PRAGMA busy_timeout = 30000")
            If isNew Then
                Dim script = If(ScriptsFolder Is Nothing, Nothing, FindFile(ScriptsFolder, name & ".sql"))
                If script IsNot Nothing Then RunScript(engine, script)
            End If
            Return engine
        End SyncLock
    End Function

    ''' <summary>Runs a T-SQL script whose batches are separated by GO lines. A statement that
    ''' fails is reported on stderr and the rest still run.</summary>
    Private Sub RunScript(engine As SqlEngine, script As String)
        engine.Exec("BEGIN")
        For Each batch In Regex.Split(IO.File.ReadAllText(script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            Dim steps As List(Of SqlStep)
            Try
                steps = TSql.Translate(batch)
            Catch ex As Exception
                Console.Error.WriteLine(Path.GetFileName(script) & ": " & ex.Message & " in: " & batch.Trim())
                Continue For
            End Try
            For Each s In steps
                Try
                    engine.Execute(s, Nothing)
                Catch ex As Exception
                    Dim number As Integer, message As String = Nothing
                    SqlEngine.Describe(ex, number, message)
                    Console.Error.WriteLine(Path.GetFileName(script) & ": " & message & " in: " & s.Sql)
                End Try
            Next
        Next
        engine.Exec("COMMIT")
    End Sub

    ''' <summary>A file of the folder by name, ignoring case as SQL Server does for database names.</summary>
    Private Function FindFile(folder As String, fileName As String) As String
        If Not Directory.Exists(folder) Then Return Nothing
        Return Directory.GetFiles(folder).FirstOrDefault(Function(f) Path.GetFileName(f).Equals(fileName, StringComparison.OrdinalIgnoreCase))
    End Function

End Module
