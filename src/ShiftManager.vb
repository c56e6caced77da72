Imports System.Threading

''' <summary>
''' Knows the three shifts of the day by their start times, which shift the clock is in, and the
''' batch number within that shift. OnShiftChange is raised (from a timer thread) when the clock
''' enters another shift; the batch number then starts again at 1.
''' </summary>
Public Class ShiftManager

    Public Delegate Sub OnShiftChangeDelegate(ByVal newShift As ShiftManager)
    Public Event OnShiftChange As OnShiftChangeDelegate

    Private ReadOnly _starts As TimeSpan()
    Private ReadOnly _timer As Timer
    Private _lastShift As Integer

    Public Sub New(ByVal shift1Start As TimeSpan, ByVal shift2Start As TimeSpan, ByVal shift3Start As TimeSpan)
        _starts = {shift1Start, shift2Start, shift3Start}
        _lastShift = CurrentShift
        BatchCount = 1
        _timer = New Timer(AddressOf CheckShift, Nothing, 1000, 1000)
    End Sub

    ''' <summary>The batch number within the current shift; writing tags advances it.</summary>
    Public Property BatchCount As Integer

    ''' <summary>
    ''' 1, 2 or 3: the shift whose start time is the latest one not after the time of day. Before
    ''' the earliest start, the shift that started last (the day before) is still on.
    ''' </summary>
    Public ReadOnly Property CurrentShift As Integer
        Get
            Dim now As TimeSpan = DateTime.Now.TimeOfDay
            Dim shift As Integer = Array.IndexOf(_starts, _starts.Max()) + 1
            Dim best As TimeSpan = TimeSpan.MinValue
            For i As Integer = 0 To 2
                If _starts(i) <= now AndAlso _starts(i) > best Then
                    best = _starts(i)
                    shift = i + 1
                End If
            Next
            Return shift
        End Get
    End Property

    Private Sub CheckShift(ByVal state As Object)
        Dim shift As Integer = CurrentShift
        If shift <> _lastShift Then
            _lastShift = shift
            BatchCount = 1
            RaiseEvent OnShiftChange(Me)
        End If
    End Sub
End Class
