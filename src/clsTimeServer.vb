Imports System.Net
Imports System.Net.Sockets
Public Class clsTimeServer
    Implements IDisposable

    Dim m_ucListener As UdpClient
    Dim m_ucSender As UdpClient
    Private m_intListenPort As Integer = 9999

    Public Sub New(ByVal intPort As Integer)
        m_intListenPort = intPort

        'Setup listeners and senders
        m_ucSender = New UdpClient
        m_ucSender.EnableBroadcast = True
        m_ucListener = New UdpClient(New IPEndPoint(System.Net.IPAddress.Any, m_intListenPort))
        m_ucListener.EnableBroadcast = True
        m_ucListener.BeginReceive(AddressOf PacketReceived, Nothing)


    End Sub

    ''' <summary>
    ''' Any datagram gets a reply, whatever its content. EndReceive replaces ep with the sender's
    ''' address and port, and the reply goes there.
    ''' </summary>
    Private Sub PacketReceived(ByVal ar As IAsyncResult)

        Dim ep As New IPEndPoint(IPAddress.Any, m_intListenPort)

        'Get client ip address from which packet was received and send back the time
        Try
            m_ucListener.EndReceive(ar, ep)


            Console.WriteLine(("Sending time to " + ep.ToString))

            'Just a UTC timestamp being sent
            Dim bBuffer() As Byte = BitConverter.GetBytes(DateTime.UtcNow.Ticks)
            ' The 8 bytes are DateTime ticks in this machine's byte order, sent from a separate
            ' socket, so the reply's source port is not the listening port.
            m_ucSender.Send(bBuffer, bBuffer.Length, ep)

        Catch
            'Invalid packet
        End Try

        'Get the next packet
        Try
            ' Kept in its own Try so a bad packet does not stop listening. Once the listener is
            ' closed this throws, and receiving ends.
            m_ucListener.BeginReceive(AddressOf PacketReceived, Nothing)
        Catch
        End Try

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_ucListener.Close()
        m_ucSender.Close()
    End Sub

End Class
