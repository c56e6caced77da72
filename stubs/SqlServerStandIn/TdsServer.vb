' A stand-in for SQL Server that answers only the pre-login and login of a TDS client,
' for the Options dialog's connection test; no queries.
' It speaks just enough TDS 7.4: PRELOGIN (encryption not supported, so all stays in clear),
' LOGIN7 (checks user and password), then answers any later request with a bare DONE.
Public Class TdsServer
    Private Const PreLoginPacket As Byte = &H12
    Private Const Login7Packet As Byte = &H10
    Private Const AttentionPacket As Byte = &H6
    Private Const ReplyPacket As Byte = &H4
    Private Const EnvChangeToken As Byte = &HE3
    Private Const LoginAckToken As Byte = &HAD
    Private Const ErrorToken As Byte = &HAA
    Private Const DoneToken As Byte = &HFD
    Private Const DoneError As Integer = &H2
    Private Const DoneAttention As Integer = &H20
    Private Const EncryptNotSupported As Byte = &H2
    Private Shared ReadOnly ServerVersion As Byte() = {15, 0, &H7, &HD0}     ' 15.0.2000
    Private Shared ReadOnly TdsVersion74 As Byte() = {&H74, 0, 0, &H4}
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, 0, &H34}  ' SQL_Latin1_General_CP1_CI_AS

    Private ReadOnly _user As String
    Private ReadOnly _password As String
    Private ReadOnly _requestedPort As Integer
    Private ReadOnly _clients As New List(Of TcpClient)
    Private _listener As TcpListener
    Private _stopping As Boolean

    Public Sub New(port As Integer, user As String, password As String)
        _requestedPort = port
        _user = user
        _password = password
    End Sub

    ''' <summary>The port actually listened on (useful when 0 was asked for).</summary>
    Public ReadOnly Property Port As Integer

    Public Sub Start()
        _listener = New TcpListener(IPAddress.Loopback, _requestedPort)
        _listener.Start()
        _Port = CType(_listener.LocalEndpoint, IPEndPoint).Port
        Dim acceptThread As New Thread(AddressOf AcceptLoop) With {.IsBackground = True, .Name = "TDS stand-in"}
        acceptThread.Start()
    End Sub

    Public Sub [Stop]()
        _stopping = True
        If _listener IsNot Nothing Then _listener.Stop()
        SyncLock _clients
            For Each client In _clients
                Try
                    client.Client.Shutdown(SocketShutdown.Both)
                Catch ex As Exception
                End Try
                client.Close()
            Next
            _clients.Clear()
        End SyncLock
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim client As TcpClient
            Try
                client = _listener.AcceptTcpClient()
            Catch ex As Exception
                Return  ' the listener was stopped
            End Try
            SyncLock _clients
                If _stopping Then client.Close() : Return
                _clients.Add(client)
            End SyncLock
            Dim clientThread As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            clientThread.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Try
            Dim stream = client.GetStream()
            Dim type As Byte
            Dim message = ReadMessage(stream, type)
            If message Is Nothing OrElse type <> PreLoginPacket Then Return
            Send(stream, PreLoginResponse())

            message = ReadMessage(stream, type)
            If message Is Nothing OrElse type <> Login7Packet Then Return
            Dim user = LoginString(message, 40)
            Dim password = LoginString(message, 44, isPassword:=True)
            Dim database = LoginString(message, 68)
            Dim packetSize = BitConverter.ToInt32(message, 8)
            Dim integratedSecurity = (message(25) And &H80) <> 0
            If integratedSecurity Then
                Send(stream, LoginFailed($"Login failed for user '{user}'. Integrated security is not supported by this stand-in."))
                Return
            End If
            If user <> _user OrElse password <> _password Then
                Send(stream, LoginFailed($"Login failed for user '{user}'."))
                Return
            End If
            Send(stream, LoginAccepted(If(database = "", "master", database), packetSize))

            ' No query engine: whatever comes next (batch, RPC, reset, attention) gets a bare DONE.
            Do
                message = ReadMessage(stream, type)
                If message Is Nothing Then Return
                Send(stream, Done(If(type = AttentionPacket, DoneAttention, 0)))
            Loop
        Catch ex As Exception
            ' The client went away, sent something we don't understand, or the server was stopped.
        Finally
            SyncLock _clients
                _clients.Remove(client)
            End SyncLock
            client.Close()
        End Try
    End Sub

    ' ---- Packets: 8-byte header (type, status, big-endian length, spid, packet id, window) ----

    ''' <summary>Reads one message (packets up to end-of-message); Nothing when the client has gone.</summary>
    Private Shared Function ReadMessage(stream As Stream, ByRef type As Byte) As Byte()
        Dim body As New MemoryStream()
        Do
            Dim header = ReadExactly(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim data = ReadExactly(stream, header(2) * 256 + header(3) - 8)
            If data Is Nothing Then Return Nothing
            body.Write(data, 0, data.Length)
            If (header(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Shared Function ReadExactly(stream As Stream, count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim got = 0
        While got < count
            Dim n = stream.Read(buffer, got, count - got)
            If n = 0 Then Return Nothing
            got += n
        End While
        Return buffer
    End Function

    ''' <summary>Sends a reply as a single packet (every reply here is far below any packet size).</summary>
    Private Shared Sub Send(stream As Stream, payload As Byte())
        Dim length = payload.Length + 8
        Dim header As Byte() = {ReplyPacket, 1, CByte(length >> 8), CByte(length And &HFF), 0, 0, 1, 0}
        Dim packet = Concat(header, payload)
        stream.Write(packet, 0, packet.Length)
        stream.Flush()
    End Sub

    ' ---- LOGIN7: fixed part, then (offset, length in characters) pairs pointing at UTF-16 strings ----

    Private Shared Function LoginString(login As Byte(), field As Integer, Optional isPassword As Boolean = False) As String
        Dim offset = BitConverter.ToUInt16(login, field)
        Dim bytes(BitConverter.ToUInt16(login, field + 2) * 2 - 1) As Byte
        Array.Copy(login, offset, bytes, 0, bytes.Length)
        If isPassword Then
            ' The client swaps the nibbles of each byte, then XORs it with A5; undo both.
            For i = 0 To bytes.Length - 1
                Dim b = bytes(i) Xor &HA5
                bytes(i) = CByte(((b And &HF) << 4) Or (b >> 4))
            Next
        End If
        Return Encoding.Unicode.GetString(bytes)
    End Function

    ' ---- Replies ----

    Private Shared Function PreLoginResponse() As Byte()
        ' Options: VERSION, ENCRYPTION, INSTOPT (0 = instance matches), MARS (0 = off).
        Dim tokens As Byte() = {0, 1, 2, 4}
        Dim values = {Concat(ServerVersion, {0, 0}), New Byte() {EncryptNotSupported}, New Byte() {0}, New Byte() {0}}
        Dim options As New List(Of Byte)
        Dim offset = tokens.Length * 5 + 1
        For i = 0 To tokens.Length - 1
            options.AddRange({tokens(i), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(values(i).Length)})
            offset += values(i).Length
        Next
        options.Add(&HFF)
        Return Concat(options.ToArray(), Concat(values))
    End Function

    Private Shared Function LoginAccepted(database As String, packetSize As Integer) As Byte()
        Dim size = packetSize.ToString()
        Return Concat(
            Token(EnvChangeToken, {1}, BVarChar(database), BVarChar("master")),
            Token(EnvChangeToken, {7}, {CByte(Collation.Length)}, Collation, {0}),
            Token(EnvChangeToken, {2}, BVarChar("us_english"), BVarChar("")),
            Token(EnvChangeToken, {4}, BVarChar(size), BVarChar(size)),
            Token(LoginAckToken, {1}, TdsVersion74, BVarChar("Microsoft SQL Server"), ServerVersion),
            Done(0))
    End Function

    Private Shared Function LoginFailed(text As String) As Byte()
        ' Number 18456, state 1, class 14, message, server name, procedure name, line number.
        Return Concat(
            Token(ErrorToken, BitConverter.GetBytes(18456), {1}, {14}, UsVarChar(text), BVarChar("StandIn"), BVarChar(""), BitConverter.GetBytes(1)),
            Done(DoneError))
    End Function

    Private Shared Function Done(status As Integer) As Byte()
        Return Concat({DoneToken}, UShortLE(status), UShortLE(0), BitConverter.GetBytes(0L))
    End Function

    ''' <summary>A token with a 2-byte length: type, length, body.</summary>
    Private Shared Function Token(type As Byte, ParamArray parts As Byte()()) As Byte()
        Dim body = Concat(parts)
        Return Concat({type}, UShortLE(body.Length), body)
    End Function

    Private Shared Function BVarChar(text As String) As Byte()
        Return Concat({CByte(text.Length)}, Encoding.Unicode.GetBytes(text))
    End Function

    Private Shared Function UsVarChar(text As String) As Byte()
        Return Concat(UShortLE(text.Length), Encoding.Unicode.GetBytes(text))
    End Function

    Private Shared Function UShortLE(value As Integer) As Byte()
        Return BitConverter.GetBytes(CUShort(value))
    End Function

    Private Shared Function Concat(ParamArray parts As Byte()()) As Byte()
        Return parts.SelectMany(Function(p) p).ToArray()
    End Function
End Class
