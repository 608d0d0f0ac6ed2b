' Stand-in for Microsoft SQL Server, used here because none can be had on this machine.
' This part turns the T-SQL that the project and its database scripts send into SQLite
' statements. Only the forms they use are handled: [names], TOP n, @@Identity, LEN, ISNULL,
' getdate(), newid(), SET ... (ignored), CREATE TABLE with IDENTITY/DEFAULT/constraints,
' ALTER TABLE ... ADD, CREATE INDEX, INFORMATION_SCHEMA.TABLES/COLUMNS.
Imports System.Text.RegularExpressions

Public Enum StepKind
    Query       ' returns rows
    Change      ' INSERT, UPDATE, DELETE: returns a row count
    Other       ' DDL and the like
    NoOp        ' session options SQLite has no use for
    SetDefault  ' sets a column default in the stored schema (Sql holds the expression)
End Enum

''' <summary>One SQLite statement made from a T-SQL statement.</summary>
Public Class SqlStep
    Public Sql As String
    Public Kind As StepKind
    Public CurCmd As Integer
    Public Params As New List(Of String)
    Public IdentityNames As New List(Of String)
    Public Table As String, Column As String
End Class

Public Module TSql

    Public Const IdentityExpr As String = "last_insert_rowid()"
    Const NowExpr As String = "(strftime('%Y-%m-%d %H:%M:%f','now','localtime'))"
    Const GuidExpr As String = "(hex(randomblob(4))||'-'||hex(randomblob(2))||'-'||hex(randomblob(2))||'-'||hex(randomblob(2))||'-'||hex(randomblob(6)))"
    Const TablesView As String = "(SELECT 'dbo' AS TABLE_SCHEMA, name COLLATE NOCASE AS TABLE_NAME, " &
        "CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM sqlite_master " &
        "WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite!_%' ESCAPE '!')"
    Const ColumnsView As String = "(SELECT 'dbo' AS TABLE_SCHEMA, m.name COLLATE NOCASE AS TABLE_NAME, " &
        "c.name COLLATE NOCASE AS COLUMN_NAME, c.cid + 1 AS ORDINAL_POSITION, " &
        "lower(CASE WHEN instr(c.type, '(') > 0 THEN substr(c.type, 1, instr(c.type, '(') - 1) ELSE c.type END) AS DATA_TYPE, " &
        "CASE WHEN c.[notnull] = 0 THEN 'YES' ELSE 'NO' END AS IS_NULLABLE " &
        "FROM sqlite_master m JOIN pragma_table_info(m.name) c WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite!_%' ESCAPE '!')"
    ReadOnly TextTypes As String() = {"CHAR", "NCHAR", "VARCHAR", "NVARCHAR", "TEXT", "NTEXT", "SYSNAME", "XML", "UNIQUEIDENTIFIER"}

    ''' <summary>Translates one T-SQL batch (no GO lines) into SQLite steps.</summary>
    Public Function Translate(sql As String) As List(Of SqlStep)
        Dim steps As New List(Of SqlStep)
        For Each statement In SplitStatements(Tokenize(sql))
            steps.AddRange(Rewrite(statement))
        Next
        Return steps
    End Function

#Region "Tokens"

    ''' <summary>Splits SQL into tokens: words, [names], 'strings', numbers, symbols. Comments are
    ''' dropped except the identity markers this stand-in writes into CREATE TABLE.</summary>
    Public Function Tokenize(sql As String) As List(Of String)
        Dim list As New List(Of String)
        Dim i = 0
        While i < sql.Length
            Dim c = sql(i)
            Dim start = i
            If Char.IsWhiteSpace(c) Then
                i += 1
                Continue While
            ElseIf c = "-"c AndAlso Peek(sql, i + 1) = "-"c Then
                i = sql.IndexOf(ChrW(10), i)
                If i < 0 Then i = sql.Length
                Continue While
            ElseIf c = "/"c AndAlso Peek(sql, i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, sql.Length, e + 2)
                If String.CompareOrdinal(sql, start, "/*identity:", 0, 11) = 0 Then list.Add(sql.Substring(start, i - start))
                Continue While
            End If
            If (c = "N"c OrElse c = "n"c) AndAlso Peek(sql, i + 1) = "'"c Then
                i += 1 ' N'...' is a plain string for SQLite
                start = i
                c = "'"c
            End If
            If c = "'"c OrElse c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, c)
                i += 1
                While i < sql.Length
                    If sql(i) <> close Then
                        i += 1
                    ElseIf Peek(sql, i + 1) = close Then
                        i += 2
                    Else
                        i += 1
                        Exit While
                    End If
                End While
            ElseIf IsWordChar(c) Then
                While i < sql.Length AndAlso IsWordChar(sql(i))
                    i += 1
                End While
                If Char.IsDigit(c) AndAlso Peek(sql, i) = "."c Then
                    i += 1
                    While i < sql.Length AndAlso IsWordChar(sql(i))
                        i += 1
                    End While
                End If
            ElseIf i + 1 < sql.Length AndAlso {"<>", "<=", ">=", "!=", "||", "!<", "!>"}.Contains(sql.Substring(i, 2)) Then
                i += 2
            Else
                i += 1
            End If
            list.Add(sql.Substring(start, i - start))
        End While
        Return list
    End Function

    ''' <summary>Joins tokens back into SQL text.</summary>
    Public Function Join(tokens As IEnumerable(Of String)) As String
        Dim sb As New StringBuilder
        Dim prev As String = Nothing
        For Each t In tokens
            If prev IsNot Nothing AndAlso Not (prev = "(" OrElse prev = "." OrElse t = ")" OrElse t = "," OrElse t = "." OrElse
                                               (t = "(" AndAlso IsWordChar(prev(prev.Length - 1)))) Then sb.Append(" "c)
            sb.Append(t)
            prev = t
        Next
        Return sb.ToString()
    End Function

    Private Function Peek(s As String, i As Integer) As Char
        Return If(i < s.Length, s(i), ChrW(0))
    End Function

    Private Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
    End Function

    Private Function At(t As List(Of String), i As Integer) As String
        Return If(i >= 0 AndAlso i < t.Count, t(i), "")
    End Function

    Private Function Up(s As String) As String
        Return s.ToUpperInvariant()
    End Function

    ''' <summary>Name without [brackets] or "quotes".</summary>
    Public Function Unquote(s As String) As String
        If s.Length >= 2 AndAlso s(0) = "["c Then Return s.Substring(1, s.Length - 2).Replace("]]", "]")
        If s.Length >= 2 AndAlso s(0) = """"c Then Return s.Substring(1, s.Length - 2).Replace("""""", """")
        Return s
    End Function

    Private Function Matching(t As List(Of String), open As Integer) As Integer
        Dim depth = 0
        For i = open To t.Count - 1
            If t(i) = "(" Then depth += 1
            If t(i) = ")" Then depth -= 1
            If depth = 0 Then Return i
        Next
        Throw New FormatException("Incorrect syntax: missing ')'.")
    End Function

    ''' <summary>Splits t(from..until-1) at the commas outside parentheses.</summary>
    Private Function SplitTop(t As List(Of String), from As Integer, until As Integer) As List(Of List(Of String))
        Dim parts As New List(Of List(Of String)) From {New List(Of String)}
        Dim depth = 0
        For i = from To until - 1
            If t(i) = "(" Then depth += 1
            If t(i) = ")" Then depth -= 1
            If t(i) = "," AndAlso depth = 0 Then
                parts.Add(New List(Of String))
            Else
                parts(parts.Count - 1).Add(t(i))
            End If
        Next
        parts.RemoveAll(Function(p) p.Count = 0)
        Return parts
    End Function

#End Region

#Region "Statements"

    ''' <summary>Splits at ';' and where a new statement clearly starts without one.</summary>
    Private Function SplitStatements(tokens As List(Of String)) As List(Of List(Of String))
        Dim result As New List(Of List(Of String))
        Dim cur As New List(Of String)
        Dim depth = 0
        For Each t In tokens
            If t = ";" OrElse (depth = 0 AndAlso cur.Count > 0 AndAlso StartsStatement(cur, Up(t))) Then
                If cur.Count > 0 Then result.Add(cur)
                cur = New List(Of String)
                If t = ";" Then Continue For
            End If
            If t = "(" Then depth += 1
            If t = ")" Then depth -= 1
            cur.Add(t)
        Next
        If cur.Count > 0 Then result.Add(cur)
        Return result
    End Function

    Private Function StartsStatement(cur As List(Of String), u As String) As Boolean
        Dim first = Up(cur(0)), prev = Up(cur(cur.Count - 1))
        If first = "WITH" AndAlso {"SELECT", "INSERT", "UPDATE", "DELETE"}.Contains(u) Then Return False
        Select Case u
            Case "CREATE", "USE"
                Return True
            Case "ALTER", "DROP"
                Return first <> "ALTER"
            Case "SET"
                Return prev <> "DELETE" AndAlso prev <> "UPDATE" AndAlso
                    (first <> "UPDATE" OrElse cur.Any(Function(x) Up(x) = "SET"))
            Case "INSERT", "UPDATE", "DELETE"
                Return prev <> "ON"
            Case "SELECT"
                Return Not {"UNION", "ALL", "EXCEPT", "INTERSECT", "AS"}.Contains(prev) AndAlso
                    Not (first = "INSERT" AndAlso Not cur.Any(Function(x) Up(x) = "VALUES"))
        End Select
        Return False
    End Function

    Private Function Rewrite(src As List(Of String)) As List(Of SqlStep)
        Dim t = Generic(src)
        Dim second = Up(At(t, 1))
        Select Case Up(t(0))
            Case "SET", "USE", "PRINT"   ' session options such as IDENTITY_INSERT or NOCOUNT need nothing here
                Return Steps(New SqlStep With {.Kind = StepKind.NoOp})
            Case "CREATE"
                If second = "TABLE" Then Return Steps(Make(CreateTable(t), StepKind.Other))
                If second = "DATABASE" Then Return Steps(New SqlStep With {.Kind = StepKind.NoOp})
                Return Steps(Make(CleanDdl(t), StepKind.Other))
            Case "ALTER"
                If second = "TABLE" Then Return AlterTable(t)
                Return Steps(New SqlStep With {.Kind = StepKind.NoOp}) ' ALTER DATABASE
            Case "SELECT", "WITH"
                Dim s = Make(t, StepKind.Query)
                For i = 0 To t.Count - 1
                    If t(i) <> IdentityExpr Then Continue For
                    If Up(At(t, i + 1)) = "AS" Then
                        s.IdentityNames.Add(Unquote(At(t, i + 2)))
                    ElseIf At(t, i + 1).StartsWith("[") Then
                        s.IdentityNames.Add(Unquote(At(t, i + 1)))
                    Else
                        s.IdentityNames.Add(IdentityExpr)
                    End If
                Next
                Return Steps(s)
            Case "INSERT"
                Return Steps(Make(t, StepKind.Change, &HC3))
            Case "DELETE"
                Return Steps(Make(t, StepKind.Change, &HC4))
            Case "UPDATE"
                Return Steps(Make(t, StepKind.Change, &HC5))
        End Select
        Return Steps(Make(t, StepKind.Other))
    End Function

    Private Function Steps(ParamArray s As SqlStep()) As List(Of SqlStep)
        Return s.ToList()
    End Function

    Private Function Make(t As IEnumerable(Of String), kind As StepKind, Optional curCmd As Integer = 0) As SqlStep
        Dim s As New SqlStep With {.Sql = Join(t), .Kind = kind, .CurCmd = curCmd}
        s.Params = t.Where(Function(x) x.StartsWith("@") AndAlso Not x.StartsWith("@@")).Distinct().ToList()
        Return s
    End Function

    ''' <summary>Rewrites names, functions, TOP and INFORMATION_SCHEMA anywhere in a statement.</summary>
    Private Function Generic(src As List(Of String)) As List(Of String)
        Dim t As New List(Of String)
        Dim i = 0
        While i < src.Count
            Dim u = Up(src(i)), nx = At(src, i + 1)
            If (u = "DBO" OrElse u = "[DBO]") AndAlso nx = "." Then
                i += 2
                Continue While
            End If
            If (u = "INFORMATION_SCHEMA" OrElse u = "[INFORMATION_SCHEMA]") AndAlso nx = "." Then
                Select Case Up(Unquote(At(src, i + 2)))
                    Case "TABLES" : t.Add(TablesView)
                    Case "COLUMNS" : t.Add(ColumnsView)
                    Case Else : Throw New NotSupportedException("INFORMATION_SCHEMA." & At(src, i + 2) & " is not supported by the stand-in.")
                End Select
                i += 3
                Continue While
            End If
            Dim r As String = Nothing
            If u = "@@IDENTITY" Then r = IdentityExpr
            If u = "@@ROWCOUNT" Then r = "changes()"
            If nx = "(" Then
                Select Case u
                    Case "LEN" : r = "length"
                    Case "ISNULL" : r = "ifnull"
                    Case "SUBSTRING" : r = "substr"
                    Case "GETDATE", "NEWID", "SCOPE_IDENTITY"
                        If At(src, i + 2) = ")" Then
                            r = If(u = "GETDATE", NowExpr, If(u = "NEWID", GuidExpr, IdentityExpr))
                            i += 2
                        End If
                End Select
            End If
            If u = "MAX" AndAlso nx = ")" AndAlso t.Count >= 2 AndAlso t(t.Count - 1) = "(" AndAlso
                {"VARCHAR", "NVARCHAR", "VARBINARY"}.Contains(Up(Unquote(t(t.Count - 2)))) Then r = "2147483647"
            t.Add(If(r, src(i)))
            i += 1
        End While
        ApplyTop(t)
        Return t
    End Function

    ''' <summary>SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n, per (sub)query.</summary>
    Private Sub ApplyTop(t As List(Of String))
        For i = t.Count - 1 To 0 Step -1
            If Up(t(i)) <> "SELECT" Then Continue For
            Dim j = i + 1
            If Up(At(t, j)) = "DISTINCT" OrElse Up(At(t, j)) = "ALL" Then j += 1
            If Up(At(t, j)) <> "TOP" Then Continue For
            Dim last = If(At(t, j + 1) = "(", Matching(t, j + 1), j + 1)
            Dim count = t.GetRange(j + 1, last - j)
            t.RemoveRange(j, last - j + 1)
            Dim e = j, depth = 0
            While e < t.Count
                If t(e) = "(" Then depth += 1
                If t(e) = ")" Then
                    If depth = 0 Then Exit While
                    depth -= 1
                End If
                e += 1
            End While
            t.Insert(e, "LIMIT")
            t.InsertRange(e + 1, count)
        Next
    End Sub

#End Region

#Region "Tables"

    Private Class ColDef
        Public Name As String, Type As String, DefaultExpr As String
        Public Identity As Boolean, PrimaryKey As Boolean, NotNull As Boolean, Collate As Boolean
        Public Rest As New List(Of String)
    End Class

    ReadOnly ConstraintWords As String() = {"IDENTITY", "NOT", "NULL", "DEFAULT", "PRIMARY", "UNIQUE", "CONSTRAINT", "COLLATE", "CHECK", "REFERENCES"}

    Private Function ParseColumn(e As List(Of String)) As ColDef
        Dim c As New ColDef With {.Name = e(0)}
        Dim i = 1
        If i < e.Count AndAlso Not ConstraintWords.Contains(Up(e(i))) AndAlso e(i) <> "(" Then
            c.Type = Unquote(e(i))
            i += 1
            If At(e, i) = "(" Then
                Dim k = Matching(e, i)
                c.Type &= "(" & String.Join(",", e.GetRange(i + 1, k - i - 1).Where(Function(x) x <> ",")) & ")"
                i = k + 1
            End If
        End If
        While i < e.Count
            Select Case Up(e(i))
                Case "IDENTITY"
                    c.Identity = True
                    i += 1
                    If At(e, i) = "(" Then i = Matching(e, i) + 1
                Case "CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL", "SPARSE"
                    i += 1
                Case "CONSTRAINT"
                    i += 2
                Case "NOT"
                    If Up(At(e, i + 1)) = "NULL" Then c.NotNull = True
                    i += If(Up(At(e, i + 1)) = "FOR", 3, 2) ' NOT FOR REPLICATION
                Case "PRIMARY"
                    c.PrimaryKey = True
                    i += 2
                Case "COLLATE"
                    c.Collate = True
                    c.Rest.AddRange({"COLLATE", If(Up(At(e, i + 1)).Contains("_CS"), "BINARY", "NOCASE")})
                    i += 2
                Case "DEFAULT"
                    Dim k = i + 1
                    If At(e, k) = "(" Then
                        k = Matching(e, k)
                    ElseIf At(e, k) = "-" OrElse At(e, k) = "+" Then
                        k += 1
                    ElseIf At(e, k + 1) = "(" Then
                        k = Matching(e, k + 1)
                    End If
                    c.DefaultExpr = Join(e.GetRange(i + 1, k - i))
                    If At(e, i + 1) <> "(" Then c.DefaultExpr = "(" & c.DefaultExpr & ")"
                    i = k + 1
                Case Else
                    c.Rest.Add(e(i))
                    i += 1
            End Select
        End While
        Return c
    End Function

    Private Function EmitColumn(c As ColDef) As List(Of String)
        Dim o As New List(Of String) From {c.Name}
        If c.Identity AndAlso c.PrimaryKey Then
            ' SQLite numbers rows itself only for INTEGER PRIMARY KEY; the marker keeps the declared type
            o.AddRange({"INTEGER", "PRIMARY", "KEY", "AUTOINCREMENT", "/*identity:" & If(c.Type, "int") & "*/"})
        Else
            If c.Type IsNot Nothing Then o.Add(c.Type)
            If c.PrimaryKey Then o.AddRange({"PRIMARY", "KEY"})
        End If
        Dim baseType = Up(Regex.Replace(If(c.Type, ""), "\(.*", ""))
        If TextTypes.Contains(baseType) AndAlso Not c.Collate Then o.AddRange({"COLLATE", "NOCASE"})
        If c.NotNull Then o.AddRange({"NOT", "NULL"})
        If c.DefaultExpr IsNot Nothing Then o.AddRange({"DEFAULT", c.DefaultExpr})
        o.AddRange(c.Rest)
        Return o
    End Function

    ''' <summary>Drops the storage options SQLite has no use for (CLUSTERED, WITH (...), ON [PRIMARY]).</summary>
    Private Function CleanDdl(t As List(Of String)) As List(Of String)
        Dim o As New List(Of String)
        Dim i = 0
        While i < t.Count
            Dim u = Up(t(i))
            If u = "CLUSTERED" OrElse u = "NONCLUSTERED" Then
                i += 1
            ElseIf (u = "WITH" OrElse u = "INCLUDE") AndAlso At(t, i + 1) = "(" Then
                i = Matching(t, i + 1) + 1
            ElseIf (u = "ON" AndAlso Up(Unquote(At(t, i + 1))) = "PRIMARY") OrElse u = "TEXTIMAGE_ON" Then
                i += 2
            Else
                o.Add(t(i))
                i += 1
            End If
        End While
        Return o
    End Function

    Private Function CreateTable(t As List(Of String)) As List(Of String)
        Dim open = t.IndexOf("(")
        Dim close = Matching(t, open)
        Dim cols As New List(Of ColDef), others As New List(Of List(Of String))
        Dim pk As List(Of String) = Nothing
        For Each e In SplitTop(t, open + 1, close)
            Dim k = If(Up(e(0)) = "CONSTRAINT", 2, 0)
            Select Case Up(At(e, k))
                Case "PRIMARY", "UNIQUE", "FOREIGN", "CHECK"
                    e = CleanDdl(e)
                    If Up(At(e, k)) = "PRIMARY" Then pk = e
                    others.Add(e)
                Case "INDEX" ' inline index: left out
                Case Else
                    cols.Add(ParseColumn(e))
            End Select
        Next
        Dim ident = cols.FirstOrDefault(Function(c) c.Identity)
        If ident IsNot Nothing AndAlso Not ident.PrimaryKey Then
            Dim pkCols = If(pk Is Nothing, Nothing,
                pk.Skip(pk.IndexOf("(") + 1).Where(Function(x) x <> "," AndAlso x <> ")" AndAlso Up(x) <> "ASC" AndAlso Up(x) <> "DESC").ToList())
            If pk Is Nothing AndAlso Not cols.Any(Function(c) c.PrimaryKey) Then
                ident.PrimaryKey = True
            ElseIf pkCols IsNot Nothing AndAlso pkCols.Count = 1 AndAlso Unquote(pkCols(0)).Equals(Unquote(ident.Name), StringComparison.OrdinalIgnoreCase) Then
                others.Remove(pk)
                ident.PrimaryKey = True
            Else
                ident.Identity = False ' identity on a column that is not the key: a plain column here
            End If
        End If
        Dim o As New List(Of String)(t.Take(open + 1))
        For Each e In cols.Select(AddressOf EmitColumn).Concat(others)
            If o.Count > open + 1 Then o.Add(",")
            o.AddRange(e)
        Next
        o.Add(")")
        Return o
    End Function

    Private Function AlterTable(t As List(Of String)) As List(Of SqlStep)
        Dim result As New List(Of SqlStep)
        Dim table = t(2), i = 3
        If Up(At(t, i)) = "WITH" Then i += 2 ' WITH CHECK / WITH NOCHECK
        Select Case Up(At(t, i))
            Case "ADD"
                For Each e In SplitTop(t, i + 1, t.Count)
                    Dim k = If(Up(e(0)) = "CONSTRAINT", 2, 0)
                    Dim expr As String
                    Select Case Up(At(e, k))
                        Case "DEFAULT" ' ADD CONSTRAINT [DF_x] DEFAULT (expr) FOR [column]
                            Dim f = e.FindIndex(Function(x) Up(x) = "FOR")
                            expr = Join(e.GetRange(k + 1, f - k - 1))
                            If At(e, k + 1) <> "(" Then expr = "(" & expr & ")"
                            result.Add(New SqlStep With {.Kind = StepKind.SetDefault, .Table = Unquote(table), .Column = Unquote(e(f + 1)), .Sql = expr})
                        Case "PRIMARY", "UNIQUE", "FOREIGN", "CHECK" ' SQLite cannot add these to a table
                            result.Add(New SqlStep With {.Kind = StepKind.NoOp})
                        Case Else
                            Dim c = ParseColumn(e)
                            c.Identity = False
                            c.PrimaryKey = False
                            Dim notNull = c.NotNull
                            expr = c.DefaultExpr
                            ' SQLite adds columns only with constant defaults: a getdate()/newid() default
                            ' is put into the stored schema afterwards
                            Dim late = expr IsNot Nothing AndAlso (expr.Contains("strftime(") OrElse expr.Contains("randomblob("))
                            If late Then c.DefaultExpr = Nothing
                            If c.DefaultExpr Is Nothing Then c.NotNull = False
                            result.Add(Make({"ALTER", "TABLE", table, "ADD", "COLUMN"}.Concat(EmitColumn(c)), StepKind.Other))
                            If late AndAlso notNull Then result.Add(Make({"UPDATE", table, "SET", c.Name, "=", expr}, StepKind.Other))
                            If late Then result.Add(New SqlStep With {.Kind = StepKind.SetDefault, .Table = Unquote(table), .Column = Unquote(c.Name), .Sql = expr})
                    End Select
                Next
            Case "CHECK", "NOCHECK"
                result.Add(New SqlStep With {.Kind = StepKind.NoOp})
            Case Else
                result.Add(Make(t, StepKind.Other))
        End Select
        Return result
    End Function

    ''' <summary>The CREATE TABLE text of a stored table with the default of one column replaced.</summary>
    Public Function WithDefault(createSql As String, column As String, expr As String) As String
        Dim t = Tokenize(createSql)
        Dim open = t.IndexOf("(")
        Dim close = Matching(t, open)
        Dim parts = SplitTop(t, open + 1, close)
        Dim e = parts.FirstOrDefault(Function(p) Unquote(p(0)).Equals(column, StringComparison.OrdinalIgnoreCase))
        If e Is Nothing Then Throw New ArgumentException("no such column: " & column)
        Dim d = e.FindIndex(Function(x) Up(x) = "DEFAULT")
        If d >= 0 Then
            Dim k = d + 1
            If At(e, k) = "(" Then k = Matching(e, k) Else If At(e, k) = "-" OrElse At(e, k) = "+" Then k += 1
            e.RemoveRange(d, k - d + 1)
        End If
        e.AddRange({"DEFAULT", expr})
        Dim o As New List(Of String)(t.Take(open + 1))
        For Each p In parts
            If o.Count > open + 1 Then o.Add(",")
            o.AddRange(p)
        Next
        o.AddRange(t.Skip(close))
        Return Join(o)
    End Function

#End Region

End Module
