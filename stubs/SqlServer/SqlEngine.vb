' Stand-in for Microsoft SQL Server, used here because none can be had on this machine.
' This part runs the translated statements on a session's own SQLite connection.
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>What one step gave: rows (with column names and declared types) or a row count.</summary>
Public Class QueryResult
    Public Names As String(), Types As String()
    Public Rows As New List(Of Object())
    Public Affected As Integer
    Public IdentityNames As List(Of String)
End Class

Public Class SqlEngine

    Public ReadOnly Db As SqliteConnection

    Public Sub New(db As SqliteConnection)
        Me.Db = db
    End Sub

    ''' <summary>Runs a fixed statement of the stand-in's own (no values in it).</summary>
    Public Sub Exec(sql As String)
        Using cmd As New SqliteCommand(sql, Db)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Execute(s As SqlStep, params As Dictionary(Of String, Object)) As QueryResult
        Dim q As New QueryResult With {.IdentityNames = s.IdentityNames}
        If s.Kind = StepKind.NoOp Then Return q
        If s.Kind = StepKind.SetDefault Then
            SetDefault(s.Table, s.Column, s.Sql)
            Return q
        End If
        Using cmd As New SqliteCommand(s.Sql, Db)
            For Each name In s.Params
                Dim v As Object = Nothing
                If params Is Nothing OrElse Not params.TryGetValue(name, v) Then v = DBNull.Value
                cmd.Parameters.AddWithValue(name, v)
            Next
            If s.Kind <> StepKind.Query Then
                q.Affected = cmd.ExecuteNonQuery()
                Return q
            End If
            Using r = cmd.ExecuteReader()
                ReDim q.Names(r.FieldCount - 1)
                ReDim q.Types(r.FieldCount - 1)
                For i = 0 To r.FieldCount - 1
                    q.Names(i) = r.GetName(i)
                    q.Types(i) = r.GetDataTypeName(i)
                    If String.Equals(q.Types(i), "INTEGER", StringComparison.OrdinalIgnoreCase) Then q.Types(i) = IdentityType(q.Names(i))
                Next
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    For i = 0 To row.Length - 1
                        row(i) = r.GetValue(i)
                    Next
                    q.Rows.Add(row)
                End While
            End Using
        End Using
        Return q
    End Function

    ''' <summary>The declared type of an identity column, kept in a marker of the stored CREATE TABLE.</summary>
    Private Function IdentityType(column As String) As String
        Using cmd As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type = 'table' AND sql LIKE '%/*identity:%'", Db)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    For Each m As Match In Regex.Matches(r.GetString(0), "(\[[^\]]+\]|""[^""]+""|\w+)\s+INTEGER\s+PRIMARY\s+KEY\s+AUTOINCREMENT\s*/\*identity:(\w+)\*/", RegexOptions.IgnoreCase)
                        If TSql.Unquote(m.Groups(1).Value).Equals(column, StringComparison.OrdinalIgnoreCase) Then Return m.Groups(2).Value
                    Next
                End While
            End Using
        End Using
        Return "integer"
    End Function

    ''' <summary>Puts a default into the stored schema of a table (SQLite has no ALTER for it).</summary>
    Private Sub SetDefault(table As String, column As String, expr As String)
        Dim sql As String
        Using cmd As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @t COLLATE NOCASE", Db)
            cmd.Parameters.AddWithValue("@t", table)
            sql = TryCast(cmd.ExecuteScalar(), String)
        End Using
        If sql Is Nothing Then Throw New ArgumentException("no such table: " & table)
        Exec("PRAGMA writable_schema = ON")
        Try
            Using cmd As New SqliteCommand("UPDATE sqlite_master SET sql = @sql WHERE type = 'table' AND name = @t COLLATE NOCASE", Db)
                cmd.Parameters.AddWithValue("@sql", TSql.WithDefault(sql, column, expr))
                cmd.Parameters.AddWithValue("@t", table)
                cmd.ExecuteNonQuery()
            End Using
        Finally
            Exec("PRAGMA writable_schema = RESET")
        End Try
        ' a real schema change, so that the other sessions read the schema again
        Exec("CREATE TABLE [stand-in schema change] (x)")
        Exec("DROP TABLE [stand-in schema change]")
    End Sub

    ''' <summary>A parameter value as SQLite stores it.</summary>
    Public Shared Function ToSqlite(v As Object) As Object
        If TypeOf v Is Guid Then Return DirectCast(v, Guid).ToString("D").ToUpperInvariant()
        If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
        If TypeOf v Is TimeSpan Then Return DirectCast(v, TimeSpan).ToString("hh\:mm\:ss\.fffffff", CultureInfo.InvariantCulture)
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Decimal Then Return CDbl(v)
        Return v
    End Function

    ''' <summary>SQL Server's error number and text for an exception.</summary>
    Public Shared Sub Describe(ex As Exception, ByRef number As Integer, ByRef message As String)
        Dim lines = ex.Message.Split({ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        message = If(TypeOf ex Is SqliteException AndAlso lines.Length > 0, lines(lines.Length - 1), ex.Message)
        number = 50000
        Dim m = Regex.Match(message, "no such table: (?:\w+\.)?(.+)$")
        If m.Success Then
            number = 208
            message = "Invalid object name '" & m.Groups(1).Value & "'."
            Return
        End If
        m = Regex.Match(message, "no such column: (.+)$")
        If m.Success Then
            number = 207
            message = "Invalid column name '" & m.Groups(1).Value & "'."
        ElseIf message.Contains("syntax error") OrElse message.StartsWith("Incorrect syntax") Then
            number = 102
        ElseIf message.Contains("UNIQUE constraint failed") Then
            number = 2627
            message = "Violation of PRIMARY KEY or UNIQUE KEY constraint. Cannot insert duplicate key (" & message & ")."
        ElseIf message.Contains("NOT NULL constraint failed") Then
            number = 515
            message = "Cannot insert the value NULL into a column that does not allow nulls (" & message & ")."
        End If
    End Sub

End Class
