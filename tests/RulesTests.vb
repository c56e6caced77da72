Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports CabineTRACK_Tag_Initializer

' Takes a copy of App.Configuration and of its file; Dispose puts both back.
Friend NotInheritable Class ConfigSnapshot
    Implements IDisposable

    ''' <summary>
    ''' Records every writable property that ApplicationConfiguration declares itself, skipping
    ''' inherited ones, with its value at construction.
    ''' </summary>
    Private ReadOnly _values As Dictionary(Of PropertyInfo, Object) =
        GetType(ApplicationConfiguration).GetProperties().
            Where(Function(p) p.CanWrite AndAlso p.DeclaringType Is GetType(ApplicationConfiguration)).
            ToDictionary(Function(p) p, Function(p) p.GetValue(App.Configuration))
    ''' <summary>
    ''' Nothing means no settings file existed, and Dispose then deletes any file the test created.
    ''' </summary>
    Private ReadOnly _file As Byte() = If(File.Exists(ApplicationConfiguration.FileName), File.ReadAllBytes(ApplicationConfiguration.FileName), Nothing)

    ''' <summary>
    ''' Dispose puts the property values back, then restores the file or deletes it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each pair In _values
            pair.Key.SetValue(App.Configuration, pair.Value)
        Next
        If _file Is Nothing Then File.Delete(ApplicationConfiguration.FileName) Else File.WriteAllBytes(ApplicationConfiguration.FileName, _file)
    End Sub
End Class

' Shifts, tag ids, settings file, digests and connection strings.
Public Class RulesTests

    ' The time of day the given offset away from now (wrapped into 0..24 h).
    Private Shared Function FromNow(ByVal offset As TimeSpan) As TimeSpan
        ' VB Mod keeps the sign, so the sum is taken Mod a day, a day is added, and Mod is applied
        ' again. For example, 01:00 minus 5 h gives -4 h, then +24 h = 20 h, and 20 h Mod 24 h =
        ' 20:00.
        Dim day As Long = TimeSpan.TicksPerDay
        Return TimeSpan.FromTicks(((DateTime.Now.TimeOfDay + offset).Ticks Mod day + day) Mod day)
    End Function

    ''' <summary>
    ''' Builds a ShiftManager whose three starts lie the given hours from now.
    ''' </summary>
    Private Shared Function Shifts(ByVal h1 As Double, ByVal h2 As Double, ByVal h3 As Double) As ShiftManager
        Return New ShiftManager(FromNow(TimeSpan.FromHours(h1)), FromNow(TimeSpan.FromHours(h2)), FromNow(TimeSpan.FromHours(h3)))
    End Function

    ' Start offsets in hours from now. (1, 3, 2): all start within the next 3 h, so shift 2 (which
    ' started 21 h ago, the most recent start) is still on.
    <Theory>
    <InlineData(-1, 3, -5, 1)>
    <InlineData(1, 3, 2, 2)>
    Public Sub CurrentShiftIsTheOneThatStartedLast(ByVal h1 As Double, ByVal h2 As Double, ByVal h3 As Double, ByVal expected As Integer)
        ' In case (-1, 3, -5), shift 1 began 1 h ago, shift 3 5 h ago and shift 2 21 h ago (its
        ' next start is 3 h away). The latest start is shift 1's, so shift 1 is current.
        Assert.Equal(expected, Shifts(h1, h2, h3).CurrentShift)
    End Sub

    <Fact>
    Public Sub PassingAStartTimeRaisesShiftChangeAndRestartsTheBatch()
        ' Shift 2 starts 1.5 s from now. The event must fire within 5 s, after which the current
        ' shift is 2 and the batch count is back at 1.
        Dim manager As New ShiftManager(FromNow(TimeSpan.FromHours(-2)), FromNow(TimeSpan.FromSeconds(1.5)), FromNow(TimeSpan.FromHours(8)))
        Assert.Equal(1, manager.CurrentShift)
        manager.BatchCount = 7
        Dim changed As New ManualResetEventSlim()
        AddHandler manager.OnShiftChange, Sub(m) changed.Set()
        Assert.True(changed.Wait(5000))
        Assert.Equal(2, manager.CurrentShift)
        Assert.Equal(1, manager.BatchCount)
    End Sub

    <Fact>
    Public Sub NextTagIsBuiltFromItemCodesDateShiftAndBatch()
        Using New ConfigSnapshot()
            With App.Configuration
                .MfrCode = 7 : .PlantCode = 12 : .StationId = 255 : .FilterValue = 1 : .DefaultProcessCode = 2
            End With
            Dim tags As New TagManager(Shifts(-1, 3, -5))
            ' NextTag stays Nothing until an item number is set.
            Assert.Null(tags.NextTag)
            tags.SetItemNumber(" W1000001 ")
            ' Surrounding spaces are trimmed from the item. The digits that follow are MfrCode
            ' 007, PlantCode 012, StationId 255, filter 1 and process 2, then yyMMdd and shift
            ' digit 1. The four-digit batch comes last.
            Dim prefix As String = String.Format("W1000001-00701225512-{0:yyMMdd}1", DateTime.Now)
            Assert.Equal(prefix & "0001", tags.NextTag.TagID)
            ' Increment raises the batch from 0001 to 0002.
            tags.Increment()
            Assert.Equal(prefix & "0002", tags.NextTag.TagID)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationSurvivesWriteAndLoad()
        Using New ConfigSnapshot()
            With App.Configuration
                ' The values include a byte near its top (250), a negative window coordinate and
                ' Maximized, so the round trip covers more than plain strings.
                .StationName = "Round trip" : .MfrCode = 250 : .SqlIntegratedSecurity = False
                .Shift3StartTime = New TimeSpan(21, 15, 0)
                .MainWindowLocation = New Point(40, -12)
                .MainWindowState = FormWindowState.Maximized
            End With
            Assert.True(App.Configuration.Write())
            Dim loaded As ApplicationConfiguration = ApplicationConfiguration.Load()
            Assert.Equal("Round trip", loaded.StationName)
            Assert.Equal(CByte(250), loaded.MfrCode)
            Assert.False(loaded.SqlIntegratedSecurity)
            Assert.Equal(New TimeSpan(21, 15, 0), loaded.Shift3StartTime)
            Assert.Equal(New Point(40, -12), loaded.MainWindowLocation)
            Assert.Equal(FormWindowState.Maximized, loaded.MainWindowState)
        End Using
    End Sub

    ' Expected values: Python hashlib over the UTF-16LE bytes of "admin", Base64.
    <Theory>
    <InlineData("MD5", "GaKFQUS2Oo92F6byJQGbEg==")>
    <InlineData("SHA1", "fIdUH9Pz71AW4S1BGQDIemBGqOg=")>
    <InlineData("SHA256", "dSPGKr23Yoxana2Pl9jYxcBA7eNlNeUxqKN0i2yufgA=")>
    <InlineData("SHA384", "BdOTlPCnjisD6dpCJP/jpjwYpwku468JSAsHYXDOix4tiYVaJSaGCGKejhqigxyG")>
    <InlineData("SHA512", "1h0ATANFe6x7kMHo1PURE74WI0ayevUwfK/+Ie+IWX/xWrFWngcVUwL/ewryn38EMVMQBFaNo4SaVwgXaBWnDw==")>
    Public Sub DigestsMatchAnIndependentImplementation(ByVal algorithm As String, ByVal expected As String)
        ' The method is found by name, "EncryptString" plus the algorithm, and called as Shared
        ' with "admin".
        Assert.Equal(expected, GetType(Security).GetMethod("EncryptString" & algorithm).Invoke(Nothing, {"admin"}))
    End Sub

    ' Expected values: Python hmac, key "salt", message "admin", both UTF-16LE, Base64.
    <Theory>
    <InlineData("MD5", "Vt3+WsD9Dl/TL/rNHTLivw==")>
    <InlineData("SHA1", "tb8ySCXC1m2c1/Q/4xRrdaDc9V8=")>
    <InlineData("SHA256", "UNSHkHZz1DXtnL0l8Yv5Amz+y3qAxiVAO/NXynesTYg=")>
    <InlineData("SHA384", "N7NZdys0HdivMo3OvRROnaDAoh0r6CymMqraxUQc1NolB9IOUUKV8HbzwJOGmK5f")>
    <InlineData("SHA512", "6HF98xOph5QaBv7Sr/HyRLmUmve5AQAt+l1g8IbU738/srRZtc4JuSCkgIL2UfiTOoy0bGSVpCNj0rqrv5o9RQ==")>
    <InlineData("RIPEMD160", "QHp6my1Vvk8vZKSQOXEzSLC3nxg=")>
    Public Sub KeyedDigestsMatchAnIndependentImplementation(ByVal algorithm As String, ByVal expected As String)
        ' The keyed methods take the message first and the key second.
        Assert.Equal(expected, GetType(Security).GetMethod("EncryptStringHMAC" & algorithm).Invoke(Nothing, {"admin", "salt"}))
    End Sub

    <Fact>
    Public Sub DataFolderIsUnderCommonApplicationData()
        Dim common As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Dim folder As String = Singletons.ConnectionStrings.GetDataFolder()
        ' The data folder lies under CommonApplicationData and already exists when the test checks
        ' it.
        Assert.StartsWith(common & Path.DirectorySeparatorChar, folder)
        Assert.True(Directory.Exists(folder))
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ConnectionStringFollowsTheConfiguration(ByVal integrated As Boolean)
        Using New ConfigSnapshot()
            With App.Configuration
                .SqlServer = "db1\SQLEXPRESS" : .SqlDatabase = "Tags" : .SqlIntegratedSecurity = integrated
                ' The password holds ";" and "'", so parsing it back through
                ' SqlConnectionStringBuilder shows it was quoted correctly.
                .SqlUserId = "tagger" : .SqlPassword = "p;w'"
            End With
            Dim cs As New SqlConnectionStringBuilder(Singletons.ConnectionStrings.GetConnectionString())
            Assert.Equal("db1\SQLEXPRESS", cs.DataSource)
            Assert.Equal("Tags", cs.InitialCatalog)
            Assert.Equal(integrated, cs.IntegratedSecurity)
            ' With integrated security the user and password are left out, so both parse back as
            ' "".
            Assert.Equal(If(integrated, "", "tagger"), cs.UserID)
            Assert.Equal(If(integrated, "", "p;w'"), cs.Password)
        End Using
    End Sub
End Class
