' Stand-in for the maker's plant host client (the plant host can't be had): observations "sent"
' are appended as lines to a local file, unsent ones are kept pending; items come from items.txt.
' Like the real client, it raises its events from its own worker thread, strictly in order.

Imports System.IO
Imports System.Threading
Imports RenleTro.RFID.EPCglobal

Namespace RenleTro.CabineTRACK.Lordezo

    Public Class RFIDItemBaseRecord
        Public Property ItemNumber As String
        Public Property Description As String
    End Class

    Public Class TagObservation
        Public Enum ObservationType
            InitializeWCSuccess
            ConvertWCSuccess
        End Enum

        Public Property Timestamp As Date
        Public Property StationName As String
        Public Property Location As String
        Public Property LocationCode As String
        Public Property ObsType As ObservationType
        Public Property ReaderId As Integer
        Public Property Antenna As Integer
        Public Property Tag As EPCEncoding
        Public Property DefectCode As String
        Public Property UserId As String
        Public Property Comment As String
        Public Property ProviderBasedScrap As Boolean
    End Class

    Public Class HostControl

        Public Delegate Sub ConnectionStatusChangedDelegate(ByVal sender As HostControl, ByVal connected As Boolean)
        Public Delegate Sub TagObservationSentDelegate(ByVal sender As HostControl, ByVal totalSent As Integer)
        Public Delegate Sub TagObservationStoredDelegate(ByVal sender As HostControl, ByVal totalStored As Integer)

        Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate
        Public Event TagObservationSent As TagObservationSentDelegate
        Public Event TagObservationStored As TagObservationStoredDelegate

        Private Shared ReadOnly _fileLock As New Object()
        Private ReadOnly _lock As New Object()
        Private ReadOnly _worker As New EventWorker("HostControl")
        Private ReadOnly _pending As New List(Of TagObservation)
        Private _connected As Boolean
        Private _sentCount As Integer
        Private _sendEnabled As Boolean = True
        Private _storeEnabled As Boolean = True
        Private _eventsEnabled As Boolean = True

        Public Sub New(ByVal address As String, ByVal port As Integer, ByVal connectionString As String)
            Me.Address = address
            Me.Port = port
        End Sub

        Public Property Address As String
        Public ReadOnly Property Port As Integer

        ' Every observation the host received (never cleared), so tests can check it.
        Public ReadOnly Property Sent As New List(Of TagObservation)

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return _connected
            End Get
        End Property

        Public ReadOnly Property PendingCount As Integer
            Get
                SyncLock _lock
                    Return _pending.Count
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property SentCount As Integer
            Get
                Return _sentCount
            End Get
        End Property

        Public Sub InitPorts()
            Connect()
        End Sub

        ' The host is "reachable" when its address resolves.
        Public Function Connect() As Boolean
            If Not AddressResolves(Address) Then Return False
            Dim waiting As List(Of TagObservation)
            SyncLock _lock
                If Not _connected Then
                    _connected = True
                    Post(Sub() RaiseEvent ConnectionStatusChanged(Me, True))
                End If
                waiting = New List(Of TagObservation)(_pending)
                If _sendEnabled Then _pending.Clear()
            End SyncLock
            If _sendEnabled Then
                For Each obs As TagObservation In waiting
                    Send(obs)
                Next
            End If
            Return True
        End Function

        Public Function Disconnect(ByVal timeout As Integer) As Boolean
            SyncLock _lock
                If _connected Then
                    _connected = False
                    Post(Sub() RaiseEvent ConnectionStatusChanged(Me, False))
                End If
            End SyncLock
            Return True
        End Function

        Public Sub SetModes(ByVal sendEnabled As Boolean, ByVal storeEnabled As Boolean, ByVal eventsEnabled As Boolean)
            SyncLock _lock
                _sendEnabled = sendEnabled
                _storeEnabled = storeEnabled
                _eventsEnabled = eventsEnabled
            End SyncLock
        End Sub

        ' Clears the pending observations and/or the sent count; restoreModes switches sending,
        ' storing and events on again.
        Public Sub Reset(ByVal clearPending As Boolean, ByVal clearSentCount As Boolean, ByVal restoreModes As Boolean)
            SyncLock _lock
                If clearPending Then _pending.Clear()
                If clearSentCount Then _sentCount = 0
            End SyncLock
            If restoreModes Then SetModes(True, True, True)
        End Sub

        Public Sub SubmitObservation(ByVal observation As TagObservation)
            If observation Is Nothing Then Return
            If _sendEnabled AndAlso _connected Then
                Send(observation)
            ElseIf _storeEnabled Then
                Dim stored As Integer
                SyncLock _lock
                    _pending.Add(observation)
                    stored = _pending.Count
                End SyncLock
                If _eventsEnabled Then Post(Sub() RaiseEvent TagObservationStored(Me, stored))
            End If
        End Sub

        ' Looks the item up in the cached item table (items.txt beside the program), connected or not.
        Public Function LookupItem(ByVal itemNumber As String, ByRef item As RFIDItemBaseRecord, ByVal includeInactive As Boolean, ByVal since As Date) As Boolean
            item = Nothing
            Dim path As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "items.txt")
            If String.IsNullOrWhiteSpace(itemNumber) OrElse Not File.Exists(path) Then Return False
            For Each line As String In File.ReadAllLines(path)
                If line.TrimStart().StartsWith("#") Then Continue For
                Dim parts As String() = line.Split(New Char() {ControlChars.Tab}, 2)
                If String.Equals(parts(0).Trim(), itemNumber.Trim(), StringComparison.OrdinalIgnoreCase) Then
                    item = New RFIDItemBaseRecord With {
                        .ItemNumber = parts(0).Trim(),
                        .Description = If(parts.Length > 1, parts(1).Trim(), "")}
                    Return True
                End If
            Next
            Return False
        End Function

        ' While a run is active with the reader connected, the host is connected and queues
        ' observations while offline when asked to.
        Public Shared Sub InitAndOrQueueWorkFor(ByVal host As HostControl, ByVal runActive As Boolean, ByVal queueWhileOffline As Boolean, ByVal readerConnected As Boolean)
            If host Is Nothing OrElse Not (runActive AndAlso readerConnected) Then Return
            host.SetModes(host._sendEnabled, queueWhileOffline, host._eventsEnabled)
            If Not host.IsConnected Then host.Connect()
        End Sub

        ' --- internals ---

        Private Shared Function AddressResolves(ByVal address As String) As Boolean
            If String.IsNullOrWhiteSpace(address) Then Return False
            Dim ip As Net.IPAddress = Nothing
            If Net.IPAddress.TryParse(address, ip) Then Return True
            Try
                Return Net.Dns.GetHostAddresses(address).Length > 0
            Catch ex As Exception
                Return False
            End Try
        End Function

        ' "Sends" one observation: one tab-separated line appended to the host observations file.
        Private Sub Send(ByVal obs As TagObservation)
            Dim fields As String() = {
                obs.Timestamp.ToString("s"),
                obs.ObsType.ToString(),
                obs.StationName,
                If(obs.Tag Is Nothing, "", obs.Tag.ToHexString()),
                obs.Comment}
            Dim line As String = String.Join(ControlChars.Tab, fields.Select(Function(f) If(f, "").Replace(ControlChars.Tab, " "c).Replace(vbCr, " ").Replace(vbLf, " ")))
            Dim file As String = Environment.GetEnvironmentVariable("HOST_OBSERVATIONS_FILE")
            If String.IsNullOrEmpty(file) Then file = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "host-observations.txt")
            SyncLock _fileLock
                IO.File.AppendAllText(file, line & Environment.NewLine)
            End SyncLock
            Dim total As Integer
            SyncLock _lock
                Sent.Add(obs)
                _sentCount += 1
                total = _sentCount
            End SyncLock
            If _eventsEnabled Then Post(Sub() RaiseEvent TagObservationSent(Me, total))
        End Sub

        Private Sub Post(ByVal work As Action)
            _worker.Post(work)
        End Sub

    End Class

End Namespace
