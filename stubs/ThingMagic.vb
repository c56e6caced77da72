' Stand-in for the maker's serial/USB RFID reader control (a device): one simulated reader,
' serial number StandInSerialNumber, whose "field" holds the tags it has written.
' Like a device, it raises its events from its own worker thread, strictly in order.

Imports System.Threading
Imports RenleTro.RFID.EPCglobal

Namespace RenleTro.RFID.ThingMagic

    <Flags>
    Public Enum Antennas
        None = 0
        Antenna1 = 1
        Antenna2 = 2
        Antenna3 = 4
        Antenna4 = 8
    End Enum

    Public Class ReaderInformation
        Public Sub New(portName As String, power As Integer)
            Me.PortName = portName
            Me.Power = power
        End Sub

        Public ReadOnly Property PortName As String
        Public ReadOnly Property Power As Integer
    End Class

    Public Class WriteTagRecord
        Public Enum TagError
            None
            WriteError
            Complete
        End Enum

        Public Sub New(ByVal tagId As Object, ByVal [error] As TagError, Optional ByVal radioStatus As String = "")
            Me.TagId = tagId
            Me.Error = [error]
            Me.RadioStatus = radioStatus
        End Sub

        Public ReadOnly Property TagId As Object
        Public ReadOnly Property [Error] As TagError
        Public ReadOnly Property RadioStatus As String

        Public ReadOnly Property Success As Boolean
            Get
                Return Me.Error = TagError.None
            End Get
        End Property
    End Class

    Public Class M5eControl

        Public Enum CtrlState
            IDLE
            READING
            WRITING
        End Enum

        Public Delegate Sub ConnectionStatusChangedDelegate(ByVal connected As Boolean)
        Public Delegate Sub StatusChangeDelegate(ByVal sender As M5eControl, ByVal newState As CtrlState)
        Public Delegate Sub ReaderInformationChangeDelegate(ByVal sender As M5eControl, ByVal newInfo As ReaderInformation)
        Public Delegate Sub RFIDTagsReadDelegate(ByVal sender As M5eControl, ByVal tagsRead As List(Of C1G2.RFIDTag))
        Public Delegate Sub TagWriteResponseDelegate(ByVal sender As Object, ByVal returnData As WriteTagRecord)

        Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate
        Public Event StatusChange As StatusChangeDelegate
        Public Event ReaderInformationChange As ReaderInformationChangeDelegate
        Public Event RFIDTagsRead As RFIDTagsReadDelegate
        Public Event TagWriteResponse As TagWriteResponseDelegate

        ' The one stand-in reader "attached" (also listed by FTDI.FTDI.GetDeviceList).
        Public Const StandInSerialNumber As String = "SIM00001"

        ' Tags in range of the antenna: shared, so every M5eControl of the process sees the same field.
        Private Shared ReadOnly _field As New List(Of C1G2.RFIDTag)

        Private ReadOnly _worker As New EventWorker("M5eControl")
        Private ReadOnly _lock As New Object()
        Private _connected As Boolean
        Private _reading As Boolean
        Private _readTimer As Timer
        Private _power As Integer?

        Public Property PortName As String
        Public Property MaxPowerLevel As Integer = 3000
        Public Property Antennas As Antennas = Antennas.Antenna1
        Public Property RegionID As Integer = 1

        ' The last value set (capped at MaxPowerLevel), or MaxPowerLevel if never set.
        Public Property Power As Integer
            Get
                Return If(_power.HasValue, _power.Value, MaxPowerLevel)
            End Get
            Set(value As Integer)
                _power = Math.Min(value, MaxPowerLevel)
            End Set
        End Property

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return _connected
            End Get
        End Property

        Public ReadOnly Property IsResponding As Boolean
            Get
                Return _connected
            End Get
        End Property

        Public Sub InitPorts()
            Connect()
        End Sub

        Public Function Connect() As Boolean
            If String.IsNullOrEmpty(PortName) Then PortName = StandInSerialNumber
            If PortName <> StandInSerialNumber Then Return False
            SyncLock _lock
                If _connected Then Return True
                _connected = True
            End SyncLock
            Dim info As New ReaderInformation(PortName, Power)
            Post(Sub()
                     RaiseEvent ConnectionStatusChanged(True)
                     RaiseEvent ReaderInformationChange(Me, info)
                     RaiseEvent StatusChange(Me, CtrlState.IDLE)
                 End Sub)
            Return True
        End Function

        Public Sub Disconnect(Optional ByVal timeout As Integer = 0)
            StopTimer()
            SyncLock _lock
                If Not _connected Then Return
                _connected = False
            End SyncLock
            Post(Sub() RaiseEvent ConnectionStatusChanged(False))
        End Sub

        ' One inventory round.
        Public Sub StartReading()
            If Not _connected Then Return
            Post(Sub() ReportTagsInRange())
        End Sub

        ' Continuous reading, a round every ~250 ms, until StopRead.
        Public Sub StartRead(ByVal antenna As Integer)
            SyncLock _lock
                If Not _connected OrElse _reading Then Return
                _reading = True
                Post(Sub() RaiseEvent StatusChange(Me, CtrlState.READING))
                _readTimer = New Timer(Sub(state) Post(AddressOf ContinuousRound), Nothing, 250, 250)
            End SyncLock
        End Sub

        Public Sub StopRead(ByVal antenna As Integer)
            If Not _connected Then Return
            If StopTimer() Then Post(Sub() RaiseEvent StatusChange(Me, CtrlState.IDLE))
        End Sub

        Public Sub WriteTag(ByVal antenna As Integer, ByVal tag As EPCEncoding)
            Write(tag)
        End Sub

        Public Sub ConvertTag(ByVal antenna As Integer, ByVal tag As EPCEncoding)
            Write(tag)
        End Sub

        ' --- worker side ---

        Private Sub Post(ByVal work As Action)
            _worker.Post(work)
        End Sub

        ' Returns True if continuous reading was on.
        Private Function StopTimer() As Boolean
            SyncLock _lock
                If _readTimer IsNot Nothing Then _readTimer.Dispose()
                _readTimer = Nothing
                Dim wasReading As Boolean = _reading
                _reading = False
                Return wasReading
            End SyncLock
        End Function

        ' A round already queued when reading stops reports nothing (no tags after IDLE).
        Private Sub ContinuousRound()
            If _reading AndAlso _connected Then ReportTagsInRange()
        End Sub

        Private Sub ReportTagsInRange()
            Dim tags As List(Of C1G2.RFIDTag)
            SyncLock _field
                tags = New List(Of C1G2.RFIDTag)(_field)
            End SyncLock
            If tags.Count > 0 Then RaiseEvent RFIDTagsRead(Me, tags)
        End Sub

        Private Sub Write(ByVal tag As EPCEncoding)
            ' The reader's state is taken when the command is given.
            Dim connected As Boolean = _connected
            Dim power As Integer = Me.Power
            If Not connected Then
                Post(Sub() RaiseEvent TagWriteResponse(Me, New WriteTagRecord(tag, WriteTagRecord.TagError.WriteError, "Not connected")))
                Return
            End If
            Post(Sub()
                     RaiseEvent StatusChange(Me, CtrlState.WRITING)
                     Thread.Sleep(100)
                     Dim record As WriteTagRecord
                     If power <= 0 Then
                         record = New WriteTagRecord(tag, WriteTagRecord.TagError.WriteError, "No RF power")
                     ElseIf tag Is Nothing Then
                         record = New WriteTagRecord(tag, WriteTagRecord.TagError.WriteError, "No tag data")
                     Else
                         PutInField(tag.Bytes)
                         record = New WriteTagRecord(tag, WriteTagRecord.TagError.None)
                     End If
                     RaiseEvent TagWriteResponse(Me, record)
                     RaiseEvent StatusChange(Me, CtrlState.IDLE)
                 End Sub)
        End Sub

        ' A written (or converted) tag is in range; it replaces an in-range tag holding the same EPC.
        Private Shared Sub PutInField(ByVal bytes As Byte())
            Dim written As New C1G2.RFIDTag(New EPCEncoding(bytes))
            SyncLock _field
                Dim i As Integer = _field.FindIndex(Function(t) t.EPCData.Bytes.SequenceEqual(bytes))
                If i >= 0 Then _field(i) = written Else _field.Add(written)
            End SyncLock
        End Sub

    End Class

End Namespace

Namespace RenleTro.RFID.ThingMagic.C1G2

    Public Class RFIDTag
        Public Sub New(ByVal epc As EPCEncoding)
            EPCData = epc
        End Sub

        Public ReadOnly Property EPCData As EPCEncoding
    End Class

End Namespace
