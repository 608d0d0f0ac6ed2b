' Stand-in for Microsoft SQL Server, used here because none can be had on this machine.
' This part writes the TDS tokens of a response: ENVCHANGE, LOGINACK, ERROR, DONE,
' COLMETADATA and ROW, with the SQL types chosen from the SQLite declared column types.
Imports System.Globalization

Public Class TdsWriter

    ''' <summary>Latin1_General_CI_AS, LCID 0x0409, sort id 0x34 (code page 1252).</summary>
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Private ReadOnly Buf As New MemoryStream
    Private LastDone As Long = -1

    Public Sub B(v As Integer)
        Buf.WriteByte(CByte(v And &HFF))
    End Sub

    Public Sub U16(v As Integer)
        B(v)
        B(v >> 8)
    End Sub

    Public Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub Bytes(b As Byte())
        Buf.Write(b, 0, b.Length)
    End Sub

    Public Sub BVarChar(s As String)
        B(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Function ToArray() As Byte()
        Return Buf.ToArray()
    End Function

    Private Sub Token(type As Integer, body As TdsWriter)
        B(type)
        U16(CInt(body.Buf.Length))
        Bytes(body.ToArray())
    End Sub

    Public Sub EnvText(type As Integer, newValue As String, oldValue As String)
        Dim t As New TdsWriter
        t.B(type)
        t.BVarChar(newValue)
        t.BVarChar(oldValue)
        Token(&HE3, t)
    End Sub

    Public Sub EnvBytes(type As Integer, newValue As Byte(), oldValue As Byte())
        Dim t As New TdsWriter
        t.B(type)
        t.B(newValue.Length)
        t.Bytes(newValue)
        t.B(oldValue.Length)
        t.Bytes(oldValue)
        Token(&HE3, t)
    End Sub

    Public Sub LoginAck()
        Dim t As New TdsWriter
        t.B(1)                          ' SQL_TSQL
        t.Bytes({&H74, 0, 0, 4})        ' TDS 7.4
        t.BVarChar("SQL Server stand-in on SQLite")
        t.Bytes({15, 0, 7, &HD0})
        Token(&HAD, t)
    End Sub

    Public Sub ErrorToken(number As Integer, message As String, Optional severity As Integer = 16)
        If message.Length > 4000 Then message = message.Substring(0, 4000)
        Dim t As New TdsWriter
        t.I32(number)
        t.B(1)
        t.B(severity)
        t.U16(message.Length)
        t.Bytes(Encoding.Unicode.GetBytes(message))
        t.BVarChar("SqlServerStandIn")
        t.BVarChar("")
        t.I32(1)
        Token(&HAA, t)
    End Sub

    ''' <summary>DONE (0xFD), DONEPROC (0xFE) or DONEINPROC (0xFF).</summary>
    Public Sub Done(type As Integer, status As Integer, curCmd As Integer, count As Long)
        If type = &HFD Then LastDone = Buf.Length
        B(type)
        U16(status)
        U16(curCmd)
        I64(count)
    End Sub

    ''' <summary>Ends a batch: the last DONE loses its MORE flag, or a final DONE is written.</summary>
    Public Sub EndBatch()
        If LastDone < 0 Then
            Done(&HFD, 0, 0, 0)
        Else
            Dim b = Buf.GetBuffer()
            b(CInt(LastDone) + 1) = CByte(b(CInt(LastDone) + 1) And &HFE)
        End If
    End Sub

    Public Sub ReturnStatus(value As Integer)
        B(&H79)
        I32(value)
    End Sub

#Region "Result sets"

    Private Class Col
        Public Name As String, Type As Integer, Size As Integer, Scale As Integer, Plp As Boolean
    End Class

    ''' <summary>COLMETADATA and ROW tokens for a result. Written in one piece, so a value that
    ''' cannot be converted leaves nothing half written.</summary>
    Public Sub Result(q As QueryResult)
        Dim t As New TdsWriter
        Dim cols = Enumerable.Range(0, q.Names.Length).Select(Function(i) Describe(q, i)).ToList()
        t.B(&H81)
        t.U16(cols.Count)
        For Each c In cols
            t.I32(0)    ' user type
            t.U16(1)    ' nullable
            t.B(c.Type)
            Select Case c.Type
                Case &H6A
                    t.B(17)
                    t.B(38)
                    t.B(c.Scale)
                Case &HE7
                    t.U16(If(c.Plp, &HFFFF, 8000))
                    t.Bytes(Collation)
                Case &HA5
                    t.U16(If(c.Plp, &HFFFF, 8000))
                Case Else
                    t.B(c.Size)
            End Select
            t.BVarChar(If(c.Name.Length > 128, c.Name.Substring(0, 128), c.Name))
        Next
        For Each row In q.Rows
            t.B(&HD1)
            For i = 0 To cols.Count - 1
                t.Value(cols(i), row(i))
            Next
        Next
        Bytes(t.ToArray())
    End Sub

    Private Shared Function Describe(q As QueryResult, i As Integer) As Col
        Dim name = q.Names(i)
        ' SQL Server leaves expression columns unnamed
        Dim c As New Col With {.Name = If(Text.RegularExpressions.Regex.IsMatch(name, "^[\p{L}_@#][\p{L}\p{N}_@#$ ]*$"), name, "")}
        Dim decl = If(q.Types(i), "").ToLowerInvariant().Replace(" ", "")
        Dim args As String() = {}
        Dim k = decl.IndexOf("("c)
        If k >= 0 Then
            args = decl.Substring(k + 1).TrimEnd(")"c).Split(","c)
            decl = decl.Substring(0, k)
        End If
        If q.IdentityNames IsNot Nothing AndAlso q.IdentityNames.Contains(name) Then decl = "numeric"
        Dim values = q.Rows.Select(Function(r) r(i)).Where(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v)).ToList()
        Dim first = values.FirstOrDefault()
        Select Case decl
            Case "int" : c.Type = &H26 : c.Size = 4
            Case "bigint" : c.Type = &H26 : c.Size = 8
            Case "smallint" : c.Type = &H26 : c.Size = 2
            Case "tinyint" : c.Type = &H26 : c.Size = 1
            Case "bit", "boolean" : c.Type = &H68 : c.Size = 1
            Case "float", "double" : c.Type = &H6D : c.Size = 8
            Case "real" : c.Type = &H6D : c.Size = 4
            Case "decimal", "numeric" : c.Type = &H6A : c.Scale = If(args.Length > 1, CInt(args(1)), 0)
            Case "money", "smallmoney" : c.Type = &H6A : c.Scale = 4
            Case "datetime", "date", "smalldatetime", "datetime2" : c.Type = &H6F : c.Size = 8
            Case "uniqueidentifier" : c.Type = &H24 : c.Size = 16
            Case "char", "nchar", "varchar", "nvarchar", "text", "ntext", "sysname", "xml"
                c.Type = &HE7
                c.Plp = decl.EndsWith("text") OrElse (args.Length > 0 AndAlso Val(args(0)) > 4000)
            Case "binary", "varbinary", "image", "blob"
                c.Type = &HA5
                c.Plp = decl = "image" OrElse decl = "blob" OrElse (args.Length > 0 AndAlso Val(args(0)) > 8000)
            Case Else ' no declared type (expressions): by the values
                If TypeOf first Is Long OrElse TypeOf first Is Integer OrElse TypeOf first Is Short OrElse TypeOf first Is Byte Then
                    c.Type = &H26
                    c.Size = If(values.All(Function(v) TypeOf v IsNot Long OrElse (CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue)), 4, 8)
                ElseIf TypeOf first Is Double OrElse TypeOf first Is Single Then
                    c.Type = &H6D : c.Size = 8
                ElseIf TypeOf first Is Decimal Then
                    c.Type = &H6A : c.Scale = Math.Min(10, (Decimal.GetBits(CDec(first))(3) >> 16) And &HFF)
                ElseIf TypeOf first Is Boolean Then
                    c.Type = &H68 : c.Size = 1
                ElseIf TypeOf first Is DateTime Then
                    c.Type = &H6F : c.Size = 8
                ElseIf TypeOf first Is Guid Then
                    c.Type = &H24 : c.Size = 16
                ElseIf TypeOf first Is Byte() Then
                    c.Type = &HA5 : c.Plp = True
                Else
                    c.Type = &HE7
                End If
        End Select
        If decl = "integer" AndAlso values.Any(Function(v) TypeOf v Is Long AndAlso (CLng(v) < Integer.MinValue OrElse CLng(v) > Integer.MaxValue)) Then c.Size = 8
        If c.Type = &HE7 AndAlso Not c.Plp Then c.Plp = values.Any(Function(v) TypeOf v IsNot String OrElse CStr(v).Length > 4000)
        Return c
    End Function

    Private Sub Value(c As Col, v As Object)
        If v Is Nothing OrElse IsDBNull(v) Then
            If c.Type = &HE7 OrElse c.Type = &HA5 Then
                If c.Plp Then I64(-1) Else U16(&HFFFF)
            Else
                B(0)
            End If
            Return
        End If
        Dim inv = CultureInfo.InvariantCulture
        Select Case c.Type
            Case &H26
                Dim n = Convert.ToInt64(v, inv)
                B(c.Size)
                Select Case c.Size
                    Case 1 : B(CByte(n))
                    Case 2 : Bytes(BitConverter.GetBytes(CShort(n)))
                    Case 4 : I32(CInt(n))
                    Case Else : I64(n)
                End Select
            Case &H68
                B(1)
                B(If(ToBool(v), 1, 0))
            Case &H6D
                Dim d = Convert.ToDouble(v, inv)
                B(c.Size)
                If c.Size = 4 Then Bytes(BitConverter.GetBytes(CSng(d))) Else Bytes(BitConverter.GetBytes(d))
            Case &H6A
                Dim d = If(TypeOf v Is String, Decimal.Parse(CStr(v), NumberStyles.Float, inv), Convert.ToDecimal(v, inv))
                Dim m = Decimal.Truncate(Math.Abs(Math.Round(d, Math.Min(c.Scale, 28), MidpointRounding.AwayFromZero)) * CDec(Math.Pow(10, c.Scale)))
                B(17)
                B(If(d < 0, 0, 1))
                For i = 1 To 16
                    Dim r = m Mod 256
                    B(CInt(r))
                    m = (m - r) / 256
                Next
            Case &H6F
                Dim d = ToDate(v)
                Dim days = CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)
                Dim ticks = CLng(Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
                If ticks >= 25920000 Then
                    days += 1
                    ticks = 0
                End If
                B(8)
                I32(days)
                I32(CInt(ticks))
            Case &H24
                Dim g = If(TypeOf v Is Guid, DirectCast(v, Guid), If(TypeOf v Is Byte(), New Guid(DirectCast(v, Byte())), New Guid(CStr(v))))
                B(16)
                Bytes(g.ToByteArray())
            Case Else
                Dim data As Byte()
                If TypeOf v Is Byte() AndAlso c.Type = &HA5 Then
                    data = DirectCast(v, Byte())
                Else
                    Dim s = If(TypeOf v Is DateTime, DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff", inv),
                            If(TypeOf v Is Guid, v.ToString().ToUpperInvariant(), Convert.ToString(v, inv)))
                    data = If(c.Type = &HE7, Encoding.Unicode.GetBytes(s), Encoding.UTF8.GetBytes(s))
                End If
                If c.Plp Then
                    I64(data.Length)
                    If data.Length > 0 Then
                        I32(data.Length)
                        Bytes(data)
                    End If
                    I32(0)
                Else
                    U16(data.Length)
                    Bytes(data)
                End If
        End Select
    End Sub

    Private Shared Function ToBool(v As Object) As Boolean
        If TypeOf v Is String Then
            Dim s = CStr(v).Trim()
            Return Not (s = "0" OrElse s.Equals("false", StringComparison.OrdinalIgnoreCase) OrElse s = "")
        End If
        Return Convert.ToBoolean(v, CultureInfo.InvariantCulture)
    End Function

    Private Shared ReadOnly DateFormats As String() = {"yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm",
        "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd", "yyyyMMdd"}

    Private Shared Function ToDate(v As Object) As DateTime
        If TypeOf v Is DateTime Then Return DirectCast(v, DateTime)
        Dim d As DateTime
        Dim s = Convert.ToString(v, CultureInfo.InvariantCulture).Trim()
        If DateTime.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        Return DateTime.Parse(s, CultureInfo.InvariantCulture)
    End Function

#End Region

End Class
