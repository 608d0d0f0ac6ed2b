' Stand-in for Microsoft SQL Server, used here because none can be had on this machine.
' This part turns the T-SQL that the project and its database scripts send into SQLite
' statements. Only the forms they use are handled: [names], statements split at ';', SELECT TOP n,
' @@Identity, LEN, getdate(), newid(), SET ... (ignored), CREATE TABLE with IDENTITY(1,1),
' DEFAULT (...) and CONSTRAINT [PK_x] PRIMARY KEY (...), ALTER TABLE [t] ADD one column,
' INFORMATION_SCHEMA.TABLES/COLUMNS (TABLE_NAME, COLUMN_NAME).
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
    Const TablesView As String = "(SELECT name COLLATE NOCASE AS TABLE_NAME FROM sqlite_master " &
        "WHERE type = 'table' AND name NOT LIKE 'sqlite!_%' ESCAPE '!')"
    Const ColumnsView As String = "(SELECT m.name COLLATE NOCASE AS TABLE_NAME, c.name COLLATE NOCASE AS COLUMN_NAME " &
        "FROM sqlite_master m JOIN pragma_table_info(m.name) c WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite!_%' ESCAPE '!')"
    ReadOnly TextTypes As String() = {"VARCHAR", "NVARCHAR", "UNIQUEIDENTIFIER"}

    ''' <summary>Translates one T-SQL batch (no GO lines) into SQLite steps.</summary>
    Public Function Translate(sql As String) As List(Of SqlStep)
        Dim steps As New List(Of SqlStep)
        Dim tokens = Tokenize(sql)
        For Each statement In SplitTop(tokens, 0, tokens.Count, ";")
            steps.AddRange(Rewrite(statement))
        Next
        Return steps
    End Function

#Region "Tokens"

    ''' <summary>Splits SQL into tokens: words, [names], 'strings', numbers, symbols. -- comments are
    ''' dropped; an identity marker this stand-in writes into CREATE TABLE is one token.</summary>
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
            End If
            If c = "/"c AndAlso Peek(sql, i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, sql.Length, e + 2)
            ElseIf c = "'"c OrElse c = "["c OrElse c = """"c Then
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
            ElseIf i + 1 < sql.Length AndAlso {"<>", "<=", ">=", "!=", "||"}.Contains(sql.Substring(i, 2)) Then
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

    ''' <summary>Splits t(from..until-1) at the commas (or sep) outside parentheses.</summary>
    Private Function SplitTop(t As List(Of String), from As Integer, until As Integer, Optional sep As String = ",") As List(Of List(Of String))
        Dim parts As New List(Of List(Of String)) From {New List(Of String)}
        Dim depth = 0
        For i = from To until - 1
            If t(i) = "(" Then depth += 1
            If t(i) = ")" Then depth -= 1
            If t(i) = sep AndAlso depth = 0 Then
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

    Private Function Rewrite(src As List(Of String)) As List(Of SqlStep)
        Dim t = Generic(src)
        Select Case Up(t(0))
            Case "SET"   ' a session option such as IDENTITY_INSERT needs nothing here
                Return Steps(New SqlStep With {.Kind = StepKind.NoOp})
            Case "CREATE" ' CREATE TABLE
                Return Steps(Make(CreateTable(t), StepKind.Other))
            Case "ALTER" ' ALTER TABLE ... ADD
                Return AlterTable(t)
            Case "SELECT"
                Dim s = Make(t, StepKind.Query)
                If t.Contains(IdentityExpr) Then s.IdentityNames.Add(IdentityExpr)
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

    ''' <summary>Rewrites @@Identity, functions, (max), INFORMATION_SCHEMA and TOP in a statement.</summary>
    Private Function Generic(src As List(Of String)) As List(Of String)
        Dim t As New List(Of String)
        Dim i = 0
        While i < src.Count
            Dim u = Up(src(i)), nx = At(src, i + 1)
            If u = "INFORMATION_SCHEMA" AndAlso nx = "." Then
                Select Case Up(At(src, i + 2))
                    Case "TABLES" : t.Add(TablesView)
                    Case "COLUMNS" : t.Add(ColumnsView)
                    Case Else : Throw New NotSupportedException("INFORMATION_SCHEMA." & At(src, i + 2) & " is not supported by the stand-in.")
                End Select
                i += 3
                Continue While
            End If
            Dim r As String = Nothing
            If u = "@@IDENTITY" Then r = IdentityExpr
            If u = "LEN" AndAlso nx = "(" Then r = "length"
            If (u = "GETDATE" OrElse u = "NEWID") AndAlso nx = "(" AndAlso At(src, i + 2) = ")" Then
                r = If(u = "GETDATE", NowExpr, GuidExpr)
                i += 2
            End If
            If u = "MAX" AndAlso nx = ")" AndAlso t.Count >= 2 AndAlso t(t.Count - 1) = "(" AndAlso
                {"VARCHAR", "NVARCHAR", "VARBINARY"}.Contains(Up(Unquote(t(t.Count - 2)))) Then r = "2147483647"
            t.Add(If(r, src(i)))
            i += 1
        End While
        If Up(t(0)) = "SELECT" AndAlso Up(At(t, 1)) = "TOP" Then ' SELECT TOP n ... becomes SELECT ... LIMIT n
            t.AddRange({"LIMIT", t(2)})
            t.RemoveRange(1, 2)
        End If
        Return t
    End Function

#End Region

#Region "Tables"

    Private Class ColDef
        Public Name As String, Type As String, DefaultExpr As String
        Public Identity As Boolean, NotNull As Boolean
        Public Rest As New List(Of String)
    End Class

    ''' <summary>[name] type [IDENTITY(1,1)] NULL|NOT NULL [DEFAULT (expression)]</summary>
    Private Function ParseColumn(e As List(Of String)) As ColDef
        Dim c As New ColDef With {.Name = e(0), .Type = e(1)}
        Dim i = 2
        If At(e, i) = "(" Then
            Dim k = Matching(e, i)
            c.Type &= "(" & String.Join(",", e.GetRange(i + 1, k - i - 1).Where(Function(x) x <> ",")) & ")"
            i = k + 1
        End If
        While i < e.Count
            Select Case Up(e(i))
                Case "IDENTITY"
                    c.Identity = True
                    i = Matching(e, i + 1) + 1
                Case "NOT"
                    c.NotNull = True
                    i += 2
                Case "DEFAULT"
                    Dim k = Matching(e, i + 1)
                    c.DefaultExpr = Join(e.GetRange(i + 1, k - i))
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
        If c.Identity Then
            ' SQLite numbers rows itself only for INTEGER PRIMARY KEY; the marker keeps the declared type
            o.AddRange({"INTEGER", "PRIMARY", "KEY", "AUTOINCREMENT", "/*identity:" & c.Type & "*/"})
        Else
            o.Add(c.Type)
        End If
        If TextTypes.Contains(Up(Regex.Replace(c.Type, "\(.*", ""))) Then o.AddRange({"COLLATE", "NOCASE"})
        If c.NotNull Then o.AddRange({"NOT", "NULL"})
        If c.DefaultExpr IsNot Nothing Then o.AddRange({"DEFAULT", c.DefaultExpr})
        o.AddRange(c.Rest)
        Return o
    End Function

    ''' <summary>Columns and a CONSTRAINT [PK_x] PRIMARY KEY (...); in a table with an identity
    ''' column that column is the key.</summary>
    Private Function CreateTable(t As List(Of String)) As List(Of String)
        Dim open = t.IndexOf("(")
        Dim close = Matching(t, open)
        Dim cols As New List(Of ColDef), pk As List(Of String) = Nothing
        For Each e In SplitTop(t, open + 1, close)
            If Up(e(0)) = "CONSTRAINT" Then pk = e Else cols.Add(ParseColumn(e))
        Next
        Dim parts = cols.Select(AddressOf EmitColumn).ToList()
        If pk IsNot Nothing AndAlso Not cols.Any(Function(c) c.Identity) Then parts.Add(pk)
        Dim o As New List(Of String)(t.Take(open + 1))
        For Each e In parts
            If o.Count > open + 1 Then o.Add(",")
            o.AddRange(e)
        Next
        o.Add(")")
        Return o
    End Function

    Private Function AlterTable(t As List(Of String)) As List(Of SqlStep)
        Dim result As New List(Of SqlStep)
        Dim table = t(2)
        Dim c = ParseColumn(t.Skip(4).ToList())
        Dim expr = c.DefaultExpr, notNull = c.NotNull
        ' SQLite adds columns only with constant defaults: a getdate()/newid() default is put into
        ' the stored schema afterwards
        c.Identity = False
        c.DefaultExpr = Nothing
        c.NotNull = False
        result.Add(Make({"ALTER", "TABLE", table, "ADD", "COLUMN"}.Concat(EmitColumn(c)), StepKind.Other))
        If expr IsNot Nothing AndAlso notNull Then result.Add(Make({"UPDATE", table, "SET", c.Name, "=", expr}, StepKind.Other))
        If expr IsNot Nothing Then result.Add(New SqlStep With {.Kind = StepKind.SetDefault, .Table = Unquote(table), .Column = Unquote(c.Name), .Sql = expr})
        Return result
    End Function

    ''' <summary>The CREATE TABLE text of a stored table with a default given to one column.</summary>
    Public Function WithDefault(createSql As String, column As String, expr As String) As String
        Dim t = Tokenize(createSql)
        Dim open = t.IndexOf("(")
        Dim close = Matching(t, open)
        Dim parts = SplitTop(t, open + 1, close)
        Dim e = parts.FirstOrDefault(Function(p) Unquote(p(0)).Equals(column, StringComparison.OrdinalIgnoreCase))
        If e Is Nothing Then Throw New ArgumentException("no such column: " & column)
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
