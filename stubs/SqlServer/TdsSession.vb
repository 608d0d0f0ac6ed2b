' Stand-in for Microsoft SQL Server, used here because none can be had on this machine.
' This part is one client connection: it reads TDS 7.4 messages (PRELOGIN, LOGIN7, SQL batch,
' RPC sp_executesql, transaction manager requests, attention) and hands the statements to the
' session's own SQLite connection.
Imports System.Net.Sockets

Public Class TdsSession

    Private Shared LastSpid As Integer = 50
    Private ReadOnly Client As TcpClient
    Private ReadOnly Net As NetworkStream
    Private ReadOnly Spid As Integer
    Private PacketSize As Integer = 4096
    Private Engine As SqlEngine
    Private InTransaction As Boolean
    Private TransactionId As Long

    Public Sub New(client As TcpClient)
        Me.Client = client
        Net = client.GetStream()
        Spid = Threading.Interlocked.Increment(LastSpid)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type, status As Byte
                Dim m = ReadMessage(type, status)
                If m Is Nothing Then Exit Do
                Dim w As New TdsWriter
                Select Case type
                    Case 18 ' PRELOGIN
                        Prelogin(w)
                    Case 16 ' LOGIN7
                        If Not Login(m, w) Then
                            Send(w)
                            Exit Do
                        End If
                    Case 1, 3, 14 ' SQL batch, RPC, transaction manager request
                        If Engine Is Nothing Then Exit Do
                        If (status And &H18) <> 0 Then ResetSession(status, w)
                        If type = 1 Then
                            If RunSql(Encoding.Unicode.GetString(m, HeadersLength(m), m.Length - HeadersLength(m)), Nothing, False, w) Then
                                w.EndBatch()
                            Else
                                w.Done(&HFD, &H2, 0, 0)
                            End If
                        ElseIf type = 3 Then
                            Rpc(m, w)
                        Else
                            TransactionRequest(m, w)
                        End If
                    Case 6 ' attention: nothing is running by now
                        w.Done(&HFD, &H20, 0, 0)
                    Case Else
                        Exit Do
                End Select
                Send(w)
                If type = 16 Then PacketSize = NewPacketSize
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Console.Error.WriteLine("session " & Spid & ": " & ex.ToString())
        Finally
            If Engine IsNot Nothing Then Engine.Db.Dispose()
            Client.Close()
        End Try
    End Sub

#Region "Packets"

    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim body As New MemoryStream
        Dim header(7) As Byte
        Dim first = True
        Do
            If Not ReadFully(header) Then Return Nothing
            Dim data(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(data) Then Return Nothing
            If first Then
                type = header(0)
                status = header(1)
                first = False
            End If
            body.Write(data, 0, data.Length)
            If (header(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadFully(buffer As Byte()) As Boolean
        Dim got = 0
        While got < buffer.Length
            Dim n = Net.Read(buffer, got, buffer.Length - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ''' <summary>Sends a response as packets of type 4 (tabular result).</summary>
    Private Sub Send(w As TdsWriter)
        Dim data = w.ToArray()
        Dim pos = 0, id = 1
        Do
            Dim n = Math.Min(PacketSize - 8, data.Length - pos)
            Dim packet(n + 7) As Byte
            packet(0) = 4
            packet(1) = CByte(If(pos + n >= data.Length, 1, 0))
            packet(2) = CByte((n + 8) >> 8)
            packet(3) = CByte((n + 8) And &HFF)
            packet(4) = CByte(Spid >> 8)
            packet(5) = CByte(Spid And &HFF)
            packet(6) = CByte(id And &HFF)
            Buffer.BlockCopy(data, pos, packet, 8, n)
            Net.Write(packet, 0, packet.Length)
            pos += n
            id += 1
        Loop While pos < data.Length
    End Sub

    ''' <summary>Length of the ALL_HEADERS block that starts batch, RPC and transaction requests.</summary>
    Private Shared Function HeadersLength(m As Byte()) As Integer
        Return BitConverter.ToInt32(m, 0)
    End Function

#End Region

#Region "Login"

    Private NewPacketSize As Integer = 4096

    Private Sub Prelogin(w As TdsWriter)
        ' VERSION, ENCRYPTION = ENCRYPT_NOT_SUP, INSTOPT, THREADID, MARS
        Dim options = {New Byte() {15, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim offset = options.Length * 5 + 1
        For i = 0 To options.Length - 1
            w.B(i)
            w.B(offset >> 8)
            w.B(offset)
            w.B(0)
            w.B(options(i).Length)
            offset += options(i).Length
        Next
        w.B(&HFF)
        For Each o In options
            w.Bytes(o)
        Next
    End Sub

    Private Function Login(m As Byte(), w As TdsWriter) As Boolean
        Dim requested = BitConverter.ToInt32(m, 8)
        Dim catalog = Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, 68), BitConverter.ToUInt16(m, 70) * 2)
        If catalog = "" Then catalog = "master"
        Try
            If (m(25) And &H80) <> 0 Then Throw New NotSupportedException("the stand-in takes SQL Server logins (User ID and Password) only.")
            Engine = Program.OpenCatalog(catalog)
        Catch ex As Exception
            w.ErrorToken(4060, "Cannot open database """ & catalog & """ requested by the login. " & ex.Message, 11)
            w.Done(&HFD, &H2, 0, 0)
            Return False
        End Try
        NewPacketSize = If(requested >= 512 AndAlso requested <= 32767, requested, 4096)
        w.EnvText(1, catalog, "master")
        w.EnvBytes(7, TdsWriter.Collation, {})
        w.LoginAck()
        w.EnvText(4, NewPacketSize.ToString(), "4096")
        w.Done(&HFD, 0, 0, 0)
        Return True
    End Function

    ''' <summary>A pooled connection taken again: its open transaction ends unless told to keep it.</summary>
    Private Sub ResetSession(status As Byte, w As TdsWriter)
        If InTransaction AndAlso (status And &H10) = 0 Then
            Engine.Exec("ROLLBACK")
            InTransaction = False
        End If
        w.EnvBytes(18, {}, {})
    End Sub

#End Region

#Region "Requests"

    ''' <summary>Runs T-SQL and writes a result or a count per statement. False after an error.</summary>
    Private Function RunSql(sql As String, params As Dictionary(Of String, Object), rpc As Boolean, w As TdsWriter) As Boolean
        Dim doneType = If(rpc, &HFF, &HFD)
        Try
            For Each s In TSql.Translate(sql)
                Dim r = Engine.Execute(s, params)
                Select Case s.Kind
                    Case StepKind.Query
                        w.Result(r)
                        w.Done(doneType, &H11, &HC1, r.Rows.Count)
                    Case StepKind.Change
                        w.Done(doneType, &H11, s.CurCmd, r.Affected)
                    Case Else
                        w.Done(doneType, &H1, 0, 0)
                End Select
            Next
            Return True
        Catch ex As Exception
            Dim number As Integer, message As String = Nothing
            SqlEngine.Describe(ex, number, message)
            w.ErrorToken(number, message)
            Return False
        End Try
    End Function

    ''' <summary>RPC requests: sp_executesql with its statement, declarations and values.</summary>
    Private Sub Rpc(m As Byte(), w As TdsWriter)
        Dim p = HeadersLength(m)
        Try
            RpcCalls(m, p, w)
        Catch ex As Exception ' a request this stand-in cannot read
            Dim number As Integer, message As String = Nothing
            SqlEngine.Describe(ex, number, message)
            w.ErrorToken(number, message)
            w.Done(&HFE, &H2, 0, 0)
        End Try
    End Sub

    Private Sub RpcCalls(m As Byte(), p As Integer, w As TdsWriter)
        Do
            Dim nameLength = BitConverter.ToUInt16(m, p)
            Dim proc As String
            If nameLength = &HFFFF Then
                Dim id = BitConverter.ToUInt16(m, p + 2)
                proc = If(id = 10, "sp_executesql", "procedure id " & id)
                p += 4
            Else
                proc = Encoding.Unicode.GetString(m, p + 2, nameLength * 2)
                p += 2 + nameLength * 2
            End If
            p += 2 ' option flags
            Dim values As New List(Of KeyValuePair(Of String, Object))
            While p < m.Length AndAlso m(p) < &H80 ' 0x80, 0xFE and 0xFF separate batched calls
                Dim name = Encoding.Unicode.GetString(m, p + 1, m(p) * 2)
                p += 1 + m(p) * 2 + 1 ' name, status flags
                values.Add(New KeyValuePair(Of String, Object)(name, ReadValue(m, p)))
            End While
            Dim more = If(p < m.Length, 1, 0)
            Dim ok As Boolean
            If proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse proc.EndsWith(".sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Dim params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For i = 2 To values.Count - 1
                    params(values(i).Key) = SqlEngine.ToSqlite(values(i).Value)
                Next
                ok = RunSql(CStr(values(0).Value), params, True, w)
            Else
                w.ErrorToken(2812, "Could not find stored procedure '" & proc & "'.")
                ok = False
            End If
            w.ReturnStatus(If(ok, 0, -6))
            w.Done(&HFE, If(ok, 0, &H2) Or more, 0, 0)
            If more = 0 Then Exit Do
            p += 1
        Loop
    End Sub

    ''' <summary>Transaction manager requests of SqlConnection.BeginTransaction, Commit and Rollback.</summary>
    Private Sub TransactionRequest(m As Byte(), w As TdsWriter)
        Dim p = HeadersLength(m)
        Dim request = BitConverter.ToUInt16(m, p)
        p += 2
        Try
            Select Case request
                Case 5 ' TM_BEGIN_XACT
                    BeginTransaction(w)
                Case 7, 8 ' TM_COMMIT_XACT, TM_ROLLBACK_XACT: name, then flags (1 = begin a new one)
                    p += 1 + m(p) * 2
                    If InTransaction Then Engine.Exec(If(request = 7, "COMMIT", "ROLLBACK"))
                    InTransaction = False
                    w.EnvBytes(If(request = 7, 9, 10), {}, BitConverter.GetBytes(TransactionId))
                    If p < m.Length AndAlso (m(p) And 1) <> 0 Then BeginTransaction(w)
                Case Else
                    Throw New NotSupportedException("Transaction manager request " & request & " is not supported by the stand-in.")
            End Select
            w.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            Dim number As Integer, message As String = Nothing
            SqlEngine.Describe(ex, number, message)
            w.ErrorToken(number, message)
            w.Done(&HFD, &H2, 0, 0)
        End Try
    End Sub

    Private Sub BeginTransaction(w As TdsWriter)
        If InTransaction Then Throw New InvalidOperationException("The session already has a transaction.")
        Engine.Exec("BEGIN IMMEDIATE")
        InTransaction = True
        TransactionId = (CLng(Spid) << 32) + (TransactionId And &HFFFFFFFFL) + 1
        w.EnvBytes(8, BitConverter.GetBytes(TransactionId), {})
    End Sub

#End Region

#Region "Parameter values"

    Private Shared ReadOnly Ansi As Encoding = GetAnsi()

    Private Shared Function GetAnsi() As Encoding
        Try
            Return Encoding.GetEncoding(1252)
        Catch ex As Exception
            Return Encoding.GetEncoding(28591)
        End Try
    End Function

    ''' <summary>Reads TYPE_INFO and the value of one RPC parameter.</summary>
    Private Shared Function ReadValue(m As Byte(), ByRef p As Integer) As Object
        Dim type = m(p)
        p += 1
        Select Case type
            Case &H1F : Return DBNull.Value
            Case &H30 : p += 1 : Return CLng(m(p - 1))
            Case &H32 : p += 1 : Return m(p - 1) <> 0
            Case &H34 : p += 2 : Return CLng(BitConverter.ToInt16(m, p - 2))
            Case &H38 : p += 4 : Return CLng(BitConverter.ToInt32(m, p - 4))
            Case &H7F : p += 8 : Return BitConverter.ToInt64(m, p - 8)
            Case &H3B : p += 4 : Return CDbl(BitConverter.ToSingle(m, p - 4))
            Case &H3E : p += 8 : Return BitConverter.ToDouble(m, p - 8)
            Case &H24, &H26, &H68, &H6D, &H6E, &H6F ' GUID, INTN, BITN, FLTN, MONEYN, DATETIMN
                Dim length = m(p + 1)
                p += 2 + length
                If length = 0 Then Return DBNull.Value
                Return FixedValue(type, m, p - length, length)
            Case &H6A, &H6C ' DECIMALN, NUMERICN: length, precision, scale
                Dim scale = m(p + 2)
                Dim length = m(p + 3)
                p += 4 + length
                If length = 0 Then Return DBNull.Value
                Dim s = p - length
                If length > 13 AndAlso BitConverter.ToInt32(m, s + 13) <> 0 Then Throw New OverflowException("Decimal parameter too large for the stand-in.")
                Return New Decimal(BitConverter.ToInt32(m, s + 1), If(length > 5, BitConverter.ToInt32(m, s + 5), 0),
                                   If(length > 9, BitConverter.ToInt32(m, s + 9), 0), m(s) = 0, scale)
            Case &H28 ' DATE
                Dim length = m(p)
                p += 1 + length
                If length = 0 Then Return DBNull.Value
                Return New DateTime(1, 1, 1).AddDays(m(p - 3) + m(p - 2) * 256 + m(p - 1) * 65536)
            Case &H29, &H2A, &H2B ' TIME, DATETIME2, DATETIMEOFFSET: scale
                Dim scale = m(p)
                Dim length = m(p + 1)
                p += 2 + length
                If length = 0 Then Return DBNull.Value
                Dim s = p - length
                Dim timeLength = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim units = 0L
                For i = timeLength - 1 To 0 Step -1
                    units = units * 256 + m(s + i)
                Next
                Dim time = TimeSpan.FromTicks(units * CLng(Math.Pow(10, 7 - scale)))
                If type = &H29 Then Return time
                Dim d = New DateTime(1, 1, 1).AddDays(m(s + timeLength) + m(s + timeLength + 1) * 256 + m(s + timeLength + 2) * 65536).Add(time)
                If type = &H2B Then d = d.AddMinutes(BitConverter.ToInt16(m, s + timeLength + 3))
                Return d
            Case &HA5, &HAD, &HA7, &HAF, &HE7, &HEF ' binary, varchar and nvarchar kinds
                Dim maxLength = BitConverter.ToUInt16(m, p)
                p += 2
                Dim isText = type <> &HA5 AndAlso type <> &HAD
                If isText Then p += 5 ' collation
                Dim data As Byte() = Nothing
                If maxLength = &HFFFF Then
                    data = ReadPlp(m, p)
                Else
                    Dim length = BitConverter.ToUInt16(m, p)
                    p += 2
                    If length <> &HFFFF Then
                        data = New Byte(length - 1) {}
                        Buffer.BlockCopy(m, p, data, 0, length)
                        p += length
                    End If
                End If
                If data Is Nothing Then Return DBNull.Value
                If type = &HE7 OrElse type = &HEF Then Return Encoding.Unicode.GetString(data)
                If isText Then Return Ansi.GetString(data)
                Return data
            Case Else
                Throw New NotSupportedException("Parameter type 0x" & Hex(type) & " is not supported by the stand-in.")
        End Select
    End Function

    Private Shared Function FixedValue(type As Byte, m As Byte(), s As Integer, length As Integer) As Object
        Select Case type
            Case &H24
                Dim g(15) As Byte
                Buffer.BlockCopy(m, s, g, 0, 16)
                Return New Guid(g)
            Case &H26
                Select Case length
                    Case 1 : Return CLng(m(s))
                    Case 2 : Return CLng(BitConverter.ToInt16(m, s))
                    Case 4 : Return CLng(BitConverter.ToInt32(m, s))
                    Case Else : Return BitConverter.ToInt64(m, s)
                End Select
            Case &H68
                Return m(s) <> 0
            Case &H6D
                Return If(length = 4, CDbl(BitConverter.ToSingle(m, s)), BitConverter.ToDouble(m, s))
            Case &H6E
                If length = 4 Then Return BitConverter.ToInt32(m, s) / 10000D
                Return ((CLng(BitConverter.ToInt32(m, s)) << 32) Or BitConverter.ToUInt32(m, s + 4)) / 10000D
            Case Else ' &H6F
                If length = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(m, s)).AddMinutes(BitConverter.ToUInt16(m, s + 2))
                Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(m, s)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(m, s + 4) * 10 / 3.0))
        End Select
    End Function

    ''' <summary>A PLP value (max types): total length, then chunks until a zero-length one.</summary>
    Private Shared Function ReadPlp(m As Byte(), ByRef p As Integer) As Byte()
        Dim total = BitConverter.ToUInt64(m, p)
        p += 8
        If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim data As New MemoryStream
        Do
            Dim chunk = BitConverter.ToInt32(m, p)
            p += 4
            If chunk = 0 Then Exit Do
            data.Write(m, p, chunk)
            p += chunk
        Loop
        Return data.ToArray()
    End Function

#End Region

End Class
