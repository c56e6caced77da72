#Region " Imports "

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports NorthernApex.ThingMagic.Readers
Imports NorthernApex.RFID.EPCglobal
Imports NorthernApex.Windows.Forms
Imports Singletons

#End Region

Partial Public Class frmMain
    Inherits Form

#Region " Variable Declarations "

#End Region

#Region " Overrides "

    Protected Overloads Overrides Sub OnLoad(ByVal e As EventArgs)

        MyBase.OnLoad(e)

        ApplyCultureToControl(Me)
        TraceAllPropertyValues(Me)

        Text &= " (Rev. " & My.Application.Info.Version.ToString

        InitializeLogging()
        SetLogger(CreateLogger(NorthernApex.Logger.LogLevel.Info))

#Region " Entity Validation "

        _formValidator = FormValidator.GetInstance()
        AddHandler _formValidator.ControlValidated, AddressOf validator_ControlValidated

        With _formValidator

            .AddValidator(txtItemNum, Nothing, AddressOf ValidateItemNum, True)
            .AddValidator(txtComment, Nothing, "Comment", False)
            .AddValidator(txtQty, 1, 1000, 1, True, False)

        End With

#End Region

        txtActiveTag.Text = Nothing
        txtQtyInRange.Text = Nothing
        txtStatus.Text = Nothing
        txtLastTag.Text = Nothing
        txtTagsWritten.Text = Nothing
        txtItemDescription.Text = Nothing

        LoadDropDownValues()
        RefreshReaderStatus()
        RefreshHostStatus()

        _runMode = RunModes.Idle

        InitializeDatabase()
        LoadLookupTables()
        StartBackgroundTasks()

        '********************** SHIFT
        _shiftManager = New ShiftManager(App.Configuration.Server, App.Configuration.Database, App.Configuration.DBType)
        AddHandler _shiftManager.OnShiftChange, AddressOf OnShiftChange
        ' TagManager takes the shift manager, so that manager must be built first.
        _tagManager = New TagManager(_shiftManager)
        UpdateStatusLabel()
        '********************* END SHIFT

        tmrIdle.Interval = 500

        'INIT primewood control
        _hostControl = New NorthernApex.CabineTRACK.Primewood.HostControl(App.Configuration.HostAddress, App.Configuration.HostPort, ConnectionStrings.GetConnectionString())
        ' Handlers are attached before InitPorts so the first status changes are not missed.
        AddHandler _hostControl.ConnectionStatusChanged, AddressOf HostControl_ConnectionStatusChanged
        AddHandler _hostControl.TagObservationSent, AddressOf TagObservationSent
        AddHandler _hostControl.TagObservationStored, AddressOf TagObservationStored
        _hostControl.InitPorts()
        _hostControl.SetModes(True, True, True)

        'INIT Reader
        _readerControl = New M5eControl()
        AddHandler _readerControl.ConnectionStatusChanged, AddressOf Control_ConnectionStatusChange
        AddHandler _readerControl.ReaderInformationChange, AddressOf Control_ReaderInformationChange
        AddHandler _readerControl.StatusChange, AddressOf Control_StatusChange
        AddHandler _readerControl.RFIDTagsRead, AddressOf ReadHandler_TagsInRange
        AddHandler _readerControl.TagWriteResponse, AddressOf WriteHandler_TagWritten

        ' Reader settings are applied before InitPorts opens the ports.
        _readerControl.MaxPowerLevel = App.Configuration.MaxReadPower
        _readerControl.Antennas = CType(App.Configuration.Antennas, NorthernApex.RFID.ThingMagic.Antennas)
        _readerControl.RegionID = App.Configuration.RegionID

        _readerControl.InitPorts()

    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        MyBase.OnClosing(e)

        If _runMode <> RunModes.Idle Then

            Dim modeName As String = If(_runMode = RunModes.TagInitialization, "Tag initialization", "Tag reading")
            Dim result As DialogResult = MessageBox.Show("Please stop the following before closing: " & modeName, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Select Case _runMode
                Case RunModes.TagInitialization
                    tabMain.SelectedTab = tabInitialize
                Case RunModes.ReadTags
                    tabMain.SelectedTab = tabReadTags
                Case RunModes.Idle
            End Select

            ' Closing is refused while any run mode is active, and the user is taken to the tab of
            ' the mode that must be stopped.
            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' Host modes are switched off and the observation handlers removed before Disconnect, so no
    ''' sent or stored events reach a closed form. The status handler stays attached until the
    ''' disconnect returns, which is bounded at 5000.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)

        MyBase.OnClosed(e)

        If _readerControl IsNot Nothing Then
            _readerControl.Disconnect()
        End If

        If _hostControl IsNot Nothing Then
            _hostControl.SetModes(False, False, False)
            RemoveHandler _hostControl.TagObservationSent, AddressOf TagObservationSent
            RemoveHandler _hostControl.TagObservationStored, AddressOf TagObservationStored
            Dim disconnected As Boolean = _hostControl.Disconnect(5000)
            RemoveHandler _hostControl.ConnectionStatusChanged, AddressOf HostControl_ConnectionStatusChanged
        End If

        SaveSettingsFromControl(Me)

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' This means the reader is connected, not that a run mode is active.
    ''' </summary>
    Private ReadOnly Property IsRunning As Boolean
        Get
            If _readerControl Is Nothing Then
                Return False
            End If
            Return _readerControl.IsConnected
        End Get
    End Property

#End Region

#Region " Event Handlers "

    Private Sub OnTabSelecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs)

        If _runMode <> RunModes.Idle Then
            e.Cancel = True
        End If

    End Sub

    Private Sub OnTabSelected(ByVal sender As Object, ByVal e As TabControlEventArgs)

        ' Entering this tab clears the inputs and the filter, so a new run starts from empty
        ' fields.
        If e.TabPage Is tabInitialize Then
            txtItemNum.Text = Nothing
            txtItemDescription.Text = Nothing
            txtQty.Text = Nothing
            chkFilter.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' The filter password is asked again on every activation while the box is checked. A wrong
    ''' answer unchecks the box and disables the filter.
    ''' </summary>
    Private Sub OnActivated(ByVal sender As Object, ByVal e As EventArgs)

        If chkFilter.Checked Then
            If Not CheckPassword(App.Configuration.FilterPassword) Then
                chkFilter.Checked = False
                Return
            End If
            _isFilterEnabled = True
            Return
        End If

        _isFilterEnabled = False

    End Sub

    ''' <summary>
    ''' The timer fires every 500 ms. Nothing happens while the reader is disconnected. In idle mode
    ''' each tick tries to start initialization, and during initialization each tick begins another
    ''' read cycle.
    ''' </summary>
    Private Sub OnIdleTick(ByVal sender As Object, ByVal e As EventArgs)

        If IsRunning Then
            Select Case _runMode
                Case RunModes.Idle
                    ProcessIdleState()
                Case RunModes.TagInitialization
                    BeginReadCycle(True)
                Case RunModes.ReadTags
                    btnStopReading.Enabled = True
            End Select
        End If

    End Sub

    ''' <summary>
    ''' A new tag is taken only when no tag is active, so a tag in progress is never replaced.
    ''' </summary>
    Private Sub OnPendingTagCheck(ByVal sender As Object, ByVal e As EventArgs)

        If _readerControl IsNot Nothing Then
            If _runMode = RunModes.TagInitialization AndAlso Not _active Then
                SetCurrentTag(_tagManager.NextTag)
            End If
        End If

    End Sub

#End Region

#Region " Validation "

    Protected Function ValidateItemNum(ByVal Ctrl As Control) As Boolean

        ' The description is cleared first so that a failed lookup never leaves a stale
        ' description.
        txtItemDescription.Text = Nothing

        Dim valid As Boolean

        ' An empty item number passes here.
        If String.IsNullOrEmpty(Ctrl.Text) Then
            valid = True
        Else
            Dim itemNum As String = Ctrl.Text.Trim
            Dim item As NorthernApex.CabineTRACK.Primewood.RFIDItemBaseRecord = Nothing

            If Regex.IsMatch(itemNum, "^[A-Za-z0-9\-]+$") Then
                ' In offline mode any number made of letters, digits and hyphens is accepted
                ' without a host lookup.
                If Not App.Configuration.OfflineMode Then
                    If _hostControl.LookupItem(itemNum, item, False, DateTime.MinValue) Then
                        txtItemDescription.Text = item.Description
                        valid = True
                    Else
                        valid = False
                    End If
                Else
                    valid = True
                End If
            Else
                valid = False
            End If
        End If

        Return valid

    End Function

#End Region

#Region " Run Modes "

    Private Sub ProcessIdleState()

        If _runMode = RunModes.Idle Then

            ' Item number and comment are captured on every idle tick, even when the quantity
            ' check below fails.
            _tagManager.SetItemNumber(txtItemNum.Text)
            _comment = txtComment.Text

            ' For example, "0", "abc" or an empty field keep the form idle, while " 12 " starts a
            ' run of 12.
            If Integer.TryParse(txtQty.Text.Trim, _itemCount) AndAlso _itemCount >= 1 Then
                _attemptCount = 0
                ResetProgress()
                App.Configuration.LastItemNumber = txtItemNum.Text
                ' The run mode is set before reading starts, so tag events see TagInitialization.
                SetRunMode(RunModes.TagInitialization)
                _readerControl.StartReading()
            End If

        End If

    End Sub

#End Region

End Class
