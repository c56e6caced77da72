Imports CabineTRACK_Tag_Initializer
Imports RenleTro.CabineTRACK.Lordezo
Imports RenleTro.RFID.ThingMagic

' The main window's jobs, driven through its own buttons with the reader and host stand-ins.
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the window under test. xUnit builds a new class instance for each test, so each test
    ''' starts with the window the constructor opened. Some tests close it and call Open again,
    ''' which replaces it.
    ''' </summary>
    Private _form As frmMain

    Public Sub New()
        With App.Configuration
            .HostIpAddress = "127.0.0.1"
            ' Stores the MD5 digest of Ui.Password. Every password prompt in these tests therefore
            ' accepts Ui.Password and refuses "wrong".
            .AdminPasswordHash = Security.EncryptStringMD5(Ui.Password)
            .OfflineMode = False
            .ReaderPort = M5eControl.StandInSerialNumber
            .ReaderPower = 30
            .ReadPower = 30
            .MySettingsUpgraded = True
            .Shift1StartTime = New TimeSpan(6, 0, 0)
            .Shift2StartTime = New TimeSpan(14, 0, 0)
            .Shift3StartTime = New TimeSpan(22, 0, 0)
        End With
        Open()
    End Sub

    ''' <summary>
    ''' The window connects the reader and the host after Show, so asserting straight away would
    ''' race. Open polls until both report connected and the read button is enabled.
    ''' </summary>
    Private Sub Open()
        _form = New frmMain()
        _form.Show()
        Assert.True(WaitFor(Function() Reader.IsConnected AndAlso Host.IsConnected AndAlso _form.btnReadTagsStartStop.Enabled))
    End Sub

    ''' <summary>
    ''' Mode 1 is a running tag run and Mode 2 a running read. The matching Start/Stop button is
    ''' clicked first because the window refuses Close while a run is active (see
    ''' ARunLocksTheTabsAndRefusesClosing).
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Mode = 1 Then _form.btnTagInitStartStop.PerformClick()
        If Mode = 2 Then _form.btnReadTagsStartStop.PerformClick()
        _form.Close()
        _form.Dispose()
    End Sub

    ''' <summary>
    ''' Reader, Host and Mode read private fields of whichever window _form holds at that moment. A
    ''' test that needs them after Close must copy them into locals first.
    ''' </summary>
    Private ReadOnly Property Reader As M5eControl
        Get
            Return GetField(Of M5eControl)(_form, "_readerControl")
        End Get
    End Property

    Private ReadOnly Property Host As HostControl
        Get
            Return GetField(Of HostControl)(_form, "_hostControl")
        End Get
    End Property

    Private ReadOnly Property Mode As Integer
        Get
            ' Reads the field as Object and converts it with CInt, so the check works whether the
            ' field is declared as an enum or as an integer.
            Return CInt(GetField(Of Object)(_form, "_runMode"))
        End Get
    End Property

    <Fact>
    Public Sub StartUpgradesSettingsRestoresThePositionAndShowsTheState()
        ' Closes the constructor's window, then clears the upgraded flag and the password hash.
        ' Reopening runs the upgrade, which must set the flag again and restore the MD5 hash of
        ' Ui.Password.
        _form.Close()
        App.Configuration.MySettingsUpgraded = False
        App.Configuration.AdminPasswordHash = ""
        Open()
        Assert.True(App.Configuration.MySettingsUpgraded)
        Assert.Equal(Security.EncryptStringMD5(Ui.Password), App.Configuration.AdminPasswordHash)
        _form.Close()
        ' The second reopen checks that a saved MainWindowLocation is applied. It also checks that
        ' both status cells turn LimeGreen once the reader and host are connected.
        App.Configuration.MainWindowLocation = New Point(40, 50)
        Open()
        Assert.Equal(New Point(40, 50), _form.Location)
        Assert.Equal(Color.LimeGreen, _form.tsslRG900Status.BackColor)
        Assert.Equal(Color.LimeGreen, _form.tsslHostStatus.BackColor)
        Assert.Equal(M5eControl.StandInSerialNumber, Reader.PortName)
    End Sub

    ' Fills the tag initialization page and clicks Start.
    Private Sub StartRun(ByVal item As String, ByVal quantity As String)
        ' The comment typed here comes back on the observation sent to the host. Pump(200) gives
        ' the click time to take effect before callers assert on Mode or labels.
        _form.txtItemNumber.Text = item
        _form.txtComment.Text = "from test"
        _form.txtQuantity.Text = quantity
        _form.btnTagInitStartStop.PerformClick()
        Pump(200)
    End Sub

    Private Sub WriteOne()
        ' VB gives AndAlso higher precedence than OrElse, so the wait is (write no longer pending
        ' AndAlso a new observation sent) OrElse the result label turned red. The first branch
        ' covers a successful write; the second covers a failed write, which sends nothing.
        Dim before As Integer = Host.Sent.Count
        _form.btnWriteTag.PerformClick()
        Assert.True(WaitFor(Function() Not GetField(Of Boolean)(_form, "_isWritePending") AndAlso Host.Sent.Count > before OrElse _form.lblResultValue.ForeColor = Color.Red))
    End Sub

    <Fact>
    Public Sub RunWritesQuantityTagsReportsThemAndEnds()
        ' With quantity 2, the first write keeps Mode at 1 and moves the next id on. The second
        ' write finishes the run: Mode goes back to 0 and the item and quantity boxes are cleared
        ' and enabled again.
        StartRun("W1000001", "2")
        Assert.Equal("Base cabinet 24in", _form.lblItemNumDescription.Text)
        Assert.Equal(1, Mode)
        Dim first As String = _form.lblNextTagIdValue.Text
        Assert.StartsWith("W1000001-", first)
        Dim sentBefore As Integer = Host.Sent.Count
        WriteOne()
        Assert.Equal(first, _form.lblLastTagIdValue.Text)
        Assert.NotEqual(first, _form.lblNextTagIdValue.Text)
        Assert.Equal(Color.Green, _form.lblResultValue.ForeColor)
        ' The newest observation must carry the typed comment and the id that was shown as next
        ' before the write.
        Dim sent As TagObservation = Host.Sent.Last()
        Assert.Equal(TagObservation.ObservationType.InitializeWCSuccess, sent.ObsType)
        Assert.Equal("from test", sent.Comment)
        Assert.Equal(first, sent.Tag.ToString())
        Assert.Equal(1, Mode)
        WriteOne()
        ' Exactly one observation is sent per tag written.
        Assert.Equal(sentBefore + 2, Host.Sent.Count)
        Assert.Equal(0, Mode)
        Assert.Equal("", _form.txtItemNumber.Text)
        Assert.Equal("", _form.txtQuantity.Text)
        Assert.True(_form.txtItemNumber.Enabled)
    End Sub

    ''' <summary>
    ''' Each case must leave the window idle: an empty, zero or non-numeric quantity, an item
    ''' unknown while online, and an item containing characters outside the item form.
    ''' </summary>
    <Theory>
    <InlineData("W1000001", "")>
    <InlineData("W1000001", "0")>
    <InlineData("W1000001", "abc")>
    <InlineData("W9999999", "3")>
    <InlineData("W-1000001?", "3")>
    Public Sub BadInputsKeepTheFormIdle(ByVal item As String, ByVal quantity As String)
        StartRun(item, quantity)
        Assert.Equal(0, Mode)
    End Sub

    <Fact>
    Public Sub UnknownItemFailsValidationAndOfflineModeAcceptsIt()
        ' Typing alone triggers validation. An unknown item turns the box MistyRose and leaves the
        ' description empty.
        _form.txtItemNumber.Text = "W9999999"
        Assert.Equal(Color.MistyRose, _form.txtItemNumber.BackColor)
        Assert.Equal("", _form.lblItemNumDescription.Text)
        ' OfflineMode lets the unknown item start a run. Finally restores online mode because
        ' App.Configuration is shared by every later test.
        App.Configuration.OfflineMode = True
        Try
            StartRun("W9999999", "1")
            Assert.Equal(1, Mode)
        Finally
            App.Configuration.OfflineMode = False
        End Try
    End Sub

    <Fact>
    Public Sub FailedWriteMovesToAFreshIdAndTheRunGoesOn()
        StartRun("W1000002", "1")
        Dim first As String = _form.lblNextTagIdValue.Text
        ' Power 0 makes the write fail. The failed id is thrown away so the next id changes,
        ' nothing is sent to the host, and the run stays in Mode 1 until the write button is
        ' enabled again.
        Reader.Power = 0
        Dim sentBefore As Integer = Host.Sent.Count
        WriteOne()
        Assert.Equal(Color.Red, _form.lblResultValue.ForeColor)
        Assert.NotEqual(first, _form.lblNextTagIdValue.Text)
        Assert.Equal(sentBefore, Host.Sent.Count)
        Assert.Equal(1, Mode)
        Assert.True(WaitFor(Function() _form.btnWriteTag.Enabled))
    End Sub

    <Fact>
    Public Sub RewriteModeAsksThePasswordAndConvertsTags()
        ' WithDialogs runs the action, answers each dialog with the given handler and returns the
        ' message texts shown. A wrong password unchecks the box and produces exactly one message.
        Dim messages As List(Of String) = WithDialogs(Sub() _form.chkTagRewriteMode.Checked = True, EnterPassword("wrong"))
        Assert.False(_form.chkTagRewriteMode.Checked)
        Assert.Single(messages)
        ' With the right password the box stays checked. A write in this mode is then reported as
        ' ConvertWCSuccess instead of InitializeWCSuccess.
        WithDialogs(Sub() _form.chkTagRewriteMode.Checked = True, EnterPassword(Ui.Password))
        Assert.True(_form.chkTagRewriteMode.Checked)
        StartRun("W1000003", "1")
        WriteOne()
        Assert.Equal(TagObservation.ObservationType.ConvertWCSuccess, Host.Sent.Last().ObsType)
    End Sub
    <Fact>
    Public Sub ReadTagsListsTagsInRangeAndCountsRepeatSightings()
        ' Ticks make the id unique, so a row left over from another test cannot satisfy the wait
        ' below.
        Dim written As New RenleTro.CabineTRACK.CALVENEX.AWCTag("R" & DateTime.Now.Ticks)
        Reader.WriteTag(1, written)
        _form.tbcModes.SelectedTab = _form.tbpReadTags
        _form.btnReadTagsStartStop.PerformClick()
        Assert.Equal(2, Mode)
        Assert.True(_form.pbRead.Visible)
        ' Rows are keyed by the tag's hex string and SubItems(1) holds the sighting count. A count
        ' above 1 shows that repeat reads raise the count on the existing row.
        Assert.True(WaitFor(Function() _form.lvwInventory.Items.ContainsKey(written.ToHexString()) AndAlso
            CInt(_form.lvwInventory.Items(written.ToHexString()).SubItems(1).Text) > 1))
        ' The count label shows the number of rows in the list.
        Assert.Equal(_form.lvwInventory.Items.Count.ToString(), _form.lblReadTagCount.Text)
        _form.btnReadTagsStartStop.PerformClick()
        Assert.Equal(0, Mode)
        Assert.False(_form.pbRead.Visible)
    End Sub

    <Fact>
    Public Sub RowsFadeWithAgeAndClearEmptiesTheList()
        Reader.WriteTag(1, New RenleTro.CabineTRACK.CALVENEX.AWCTag("A" & DateTime.Now.Ticks))
        _form.tbcModes.SelectedTab = _form.tbpReadTags
        _form.btnReadTagsStartStop.PerformClick()
        Assert.True(WaitFor(Function() _form.lvwInventory.Items.Count > 0))
        ' Reading is stopped before the row is aged, so new sightings cannot refresh its last-seen
        ' time. That time is kept in row.Tag.
        _form.btnReadTagsStartStop.PerformClick()
        Pump(300)
        Dim row As ListViewItem = _form.lvwInventory.Items(0)
        ' A row 5 minutes old gets the light shade (255, 227, 127) while it keeps its time.
        row.Tag = DateTime.Now.AddMinutes(-5)
        Assert.True(WaitFor(Function() row.BackColor <> Color.White))
        Assert.Equal(Color.FromArgb(255, 255, 227, 127), row.BackColor)
        ' A row 30 minutes old gets (255, 200, 0) and its Tag becomes Nothing. The wait uses that
        ' Nothing to know the timer has handled the row.
        row.Tag = DateTime.Now.AddMinutes(-30)
        Assert.True(WaitFor(Function() row.Tag Is Nothing))
        Assert.Equal(Color.FromArgb(255, 255, 200, 0), row.BackColor)
        ' Clear removes every row and resets the count label to "0".
        _form.btnClearInventory.PerformClick()
        Assert.Equal(0, _form.lvwInventory.Items.Count)
        Assert.Equal("0", _form.lblReadTagCount.Text)
    End Sub

    <Fact>
    Public Sub OptionsAskThePasswordAndTheMainWindowAppliesTheChanges()
        ' A wrong password shows one message and the options dialog never appears.
        Dim messages As List(Of String) = WithDialogs(Sub() _form.btnOptions.PerformClick(), EnterPassword("wrong"))
        Assert.Single(messages)
        ' The handler sees each form in turn. For the password prompt TryCast returns Nothing, so
        ' it only enters the password and returns. For frmOptions it edits power, host address and
        ' the shift 2 start (+1 h), then presses OK.
        WithDialogs(Sub() _form.btnOptions.PerformClick(),
            Sub(f)
                EnterPassword(Ui.Password)(f)
                Dim options As frmOptions = TryCast(f, frmOptions)
                If options Is Nothing Then Return
                options.txtRG900Power.Text = "20"
                options.txtHostIPAdrs.Text = "127.0.0.2"
                options.dtpShift2StartTime.Value = options.dtpShift2StartTime.Value.AddHours(1)
                options.btnOK.PerformClick()
            End Sub)
        ' The main window must apply the edits itself: reader power 20, a reconnect to the new
        ' host, and shift 2 moved from 14:00 to 15:00 both in the saved settings and in the
        ' ShiftManager's _starts at index 1.
        Assert.Equal(20, Reader.Power)
        Assert.Equal("127.0.0.2", Host.Address)
        Assert.True(WaitFor(Function() Host.IsConnected AndAlso _form.tsslHostStatus.BackColor = Color.LimeGreen))
        Assert.Equal(New TimeSpan(15, 0, 0), App.Configuration.Shift2StartTime)
        Assert.Equal(New TimeSpan(15, 0, 0), GetField(Of TimeSpan())(GetField(Of ShiftManager)(_form, "_shiftManager"), "_starts")(1))
    End Sub

    <Fact>
    Public Sub ShiftChangeShowsTheNextTagOfTheNewShift()
        ' The starts are built around the current time: shift 1 began 2 h ago, shift 2 begins in 2
        ' s and shift 3 in 8 h. wrap adds a day before Mod so negative times wrap; for example,
        ' 01:00 minus 2 h gives 23:00.
        _form.Close()
        Dim now As TimeSpan = DateTime.Now.TimeOfDay
        Dim wrap As Func(Of TimeSpan, TimeSpan) = Function(t) TimeSpan.FromTicks((t.Ticks + TimeSpan.TicksPerDay) Mod TimeSpan.TicksPerDay)
        App.Configuration.Shift1StartTime = wrap(now - TimeSpan.FromHours(2))
        App.Configuration.Shift2StartTime = wrap(now + TimeSpan.FromSeconds(2))
        App.Configuration.Shift3StartTime = wrap(now + TimeSpan.FromHours(8))
        Open()
        StartRun("W1000001", "5")
        ' The next id ends with the shift digit and a four-digit batch: "10001" in shift 1. After
        ' the shift change, which must come within 6000 ms, it reads "20001": new shift, batch
        ' back at 1.
        Assert.EndsWith("10001", _form.lblNextTagIdValue.Text)
        Assert.True(WaitFor(Function() _form.lblNextTagIdValue.Text.EndsWith("20001"), 6000))
    End Sub

    <Fact>
    Public Sub HostStatusFollowsTheConnectionAndPendingObservations()
        StartRun("W1000001", "1")
        ' While the host is disconnected the status cell turns white with red text. A write in
        ' that state leaves one observation pending, and reconnecting sends it, so the pending
        ' count drops to 0.
        Host.Disconnect(1000)
        Assert.True(WaitFor(Function() _form.tsslHostStatus.BackColor = Color.White))
        Assert.Equal(Color.Red, _form.tsslHostStatus.ForeColor)
        _form.btnWriteTag.PerformClick()
        Assert.True(WaitFor(Function() Host.PendingCount = 1 AndAlso _form.tsslHostStatus.Text.EndsWith("4663")))
        Host.Connect()
        Assert.True(WaitFor(Function() _form.tsslHostStatus.BackColor = Color.LimeGreen AndAlso Host.PendingCount = 0))
        Assert.Equal("4612", _form.tsslHostStatus.Text)
    End Sub

    <Fact>
    Public Sub ARunLocksTheTabsAndRefusesClosing()
        ' During a run, selecting another tab is undone. Close shows one message and leaves the
        ' window visible; the Nothing handler answers no dialog. Stop returns Mode to 0.
        StartRun("W1000001", "3")
        _form.tbcModes.SelectedTab = _form.tbpReadTags
        Assert.Same(_form.tbpTagInitializing, _form.tbcModes.SelectedTab)
        Dim messages As List(Of String) = WithDialogs(Sub() _form.Close(), Nothing)
        Assert.Single(messages)
        Assert.True(_form.Visible)
        _form.btnTagInitStartStop.PerformClick()
        Assert.Equal(0, Mode)
    End Sub

    <Fact>
    Public Sub ClosingDisconnectsAndSavesTheWindowState()
        ' The reader and host are copied into locals first because the properties read them
        ' through _form. Closing must disconnect both and write the location to the settings file,
        ' which Load then reads back.
        Dim reader As M5eControl = Me.Reader
        Dim host As HostControl = Me.Host
        _form.Location = New Point(70, 80)
        _form.Close()
        Assert.False(reader.IsConnected)
        Assert.False(host.IsConnected)
        Assert.Equal(New Point(70, 80), ApplicationConfiguration.Load().MainWindowLocation)
    End Sub
End Class
