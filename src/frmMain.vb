' Main window of an RFID tag station. On load it wires up field validation, a shift manager, a tag
' manager fed by that shift manager, a host link and a reader, and it unwires them again on close.
' A run mode of Idle, TagInitialization or ReadTags is shared state for the whole form: anything
' other than Idle locks the mode tabs and blocks closing. Tag initialization takes an item number,
' comment and quantity, puts the form into TagInitialization mode and starts the reader, after
' which the write button steps through tags from the tag manager.
#Region " Imports "

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports RenleTro.RFID.ThingMagic
Imports RenleTro.RFID.EPCglobal
Imports RenleTro.Windows.Forms
Imports Singletons

#End Region

Partial Public Class frmMain
    Inherits Form

#Region " Variable Declarations "

#End Region

#Region " Overrides "

    ''' <summary>
    ''' Order matters here: saved settings are upgraded before the window state is restored from
    ''' them, the shift manager exists before the tag manager that receives it, and the reader's
    ''' power, antennas and region are set before its ports are opened.
    ''' </summary>
    Protected Overloads Overrides Sub OnLoad(ByVal e As EventArgs)

        MyBase.OnLoad(e)

        UpgradeMySettings()
        RestoreWindowState()

        Text &= " (Rev. " & My.Application.Info.Version.ToString

#Region " Entity Validation "

        _formValidator = FormValidator.GetInstance()
        AddHandler _formValidator.ControlValidated, AddressOf validator_ControlValidated

        With _formValidator

            ' The item number is checked by ValidateItemNum below, which may query the host link.
            .AddValidator(txtItemNumber, Nothing, AddressOf ValidateItemNum, True)
            .AddValidator(txtComment, Nothing, "Comment", False)
            .AddValidator(txtQuantity, 1, 1000, 1, True, False)

        End With

#End Region

        lblNextTagIdValue.Text = Nothing
        lblReadTagCount.Text = Nothing
        lblResultValue.Text = Nothing
        lblLastTagIdValue.Text = Nothing
        lblCountStatus.Text = Nothing
        lblItemNumDescription.Text = Nothing

        RefreshReaderStatus()
        RefreshHostStatus()

        _runMode = RunModes.Idle

        '********************** SHIFT
        _shiftManager = New ShiftManager(App.Configuration.Shift1StartTime, App.Configuration.Shift2StartTime, App.Configuration.Shift3StartTime)
        AddHandler _shiftManager.OnShiftChange, AddressOf shiftChange
        ' The tag manager takes the shift manager, so this must follow its construction.
        _tagManager = New TagManager(_shiftManager)
        UpdateStatusLabel()
        '********************* END SHIFT

        tmrInventoryColorUpdate.Interval = 500
        tmrInventoryColorUpdate.Start()

        'INIT host control
        _hostControl = New RenleTro.CabineTRACK.Lordezo.HostControl(App.Configuration.HostIpAddress, App.Configuration.HostPort, ConnectionStrings.GetConnectionString())
        AddHandler _hostControl.ConnectionStatusChanged, AddressOf hostConnectionStatusChanged
        AddHandler _hostControl.TagObservationSent, AddressOf tagObservationAdded
        AddHandler _hostControl.TagObservationStored, AddressOf tagObservationStored
        _hostControl.InitPorts()
        _hostControl.SetModes(True, True, True)

        'INIT Reader
        _readerControl = New M5eControl()
        AddHandler _readerControl.ConnectionStatusChanged, AddressOf M5EConnStatusChanged
        AddHandler _readerControl.ReaderInformationChange, AddressOf M5eReaderInformationChanged
        AddHandler _readerControl.StatusChange, AddressOf M5EStatusChange
        AddHandler _readerControl.RFIDTagsRead, AddressOf RFIDTagRead
        AddHandler _readerControl.TagWriteResponse, AddressOf tagWriteResponse

        _readerControl.MaxPowerLevel = App.Configuration.ReadPower
        ' The configured antenna port number is cast straight to the reader library's Antennas
        ' enum.
        _readerControl.Antennas = CType(App.Configuration.AntennaPort, RenleTro.RFID.ThingMagic.Antennas)
        _readerControl.RegionID = App.Configuration.ReaderRegion

        _readerControl.InitPorts()

    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        MyBase.OnClosing(e)

        ' Closing is refused while any run is active, and the tab of that run is brought forward
        ' so the user can stop it there.
        If _runMode <> RunModes.Idle Then

            Dim modeName As String = If(_runMode = RunModes.TagInitialization, "Tag initialization", "Tag reading")
            MessageBox.Show("Please stop the following before closing: " & modeName, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Select Case _runMode
                Case RunModes.TagInitialization
                    tbcModes.SelectedTab = tbpTagInitializing
                Case RunModes.ReadTags
                    tbcModes.SelectedTab = tbpReadTags
                Case RunModes.Idle
            End Select

            ' The cancel is set after the base call has raised Closing, so Closing event handlers
            ' see the request as not cancelled.
            e.Cancel = True

        End If

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)

        MyBase.OnClosed(e)

        If _readerControl IsNot Nothing Then
            _readerControl.Disconnect()
        End If

        If _hostControl IsNot Nothing Then
            ' The observation handlers are removed before the disconnect, while the connection
            ' status handler stays attached until after it.
            _hostControl.SetModes(False, False, False)
            RemoveHandler _hostControl.TagObservationSent, AddressOf tagObservationAdded
            RemoveHandler _hostControl.TagObservationStored, AddressOf tagObservationStored
            _hostControl.Disconnect(5000)
            RemoveHandler _hostControl.ConnectionStatusChanged, AddressOf hostConnectionStatusChanged
        End If

        SaveWindowState()

    End Sub

#End Region

#Region " Properties "

    Private ReadOnly Property IsReaderConnected As Boolean
        Get
            ' The property reports False before the reader control is created.
            If _readerControl Is Nothing Then
                Return False
            End If
            Return _readerControl.IsConnected
        End Get
    End Property

#End Region

#Region " Event Handlers "

    Private Sub OnTabSelecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles tbcModes.Selecting

        ' This keeps the user on the active run's tab until the run returns to Idle.
        If _runMode <> RunModes.Idle Then
            e.Cancel = True
        End If

    End Sub

    Private Sub OnTabSelected(ByVal sender As Object, ByVal e As TabControlEventArgs) Handles tbcModes.Selected

        ' Entering the initialization tab clears its inputs. Unchecking the rewrite box raises
        ' CheckedChanged, which clears _isFilterEnabled if the box had been ticked.
        If e.TabPage Is tbpTagInitializing Then
            txtItemNumber.Text = Nothing
            lblItemNumDescription.Text = Nothing
            txtQuantity.Text = Nothing
            chkTagRewriteMode.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Ticking the rewrite box asks for the password. A wrong answer unchecks the box and disables
    ''' the filter.
    ''' </summary>
    Private Sub OnTagRewriteModeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTagRewriteMode.CheckedChanged

        If chkTagRewriteMode.Checked Then
            If Not CheckPassword(App.Configuration.AdminPasswordHash) Then
                ' Unchecking the box here re-enters this handler through its unchecked branch,
                ' which sets _isFilterEnabled to False.
                chkTagRewriteMode.Checked = False
                Return
            End If
            _isFilterEnabled = True
            Return
        End If

        _isFilterEnabled = False

    End Sub

    ''' <summary>
    ''' Start/Stop of tag initialization. Nothing happens while the reader is disconnected. In idle
    ''' mode a click tries to start initialization, and during initialization a click ends the run.
    ''' </summary>
    Private Sub OnTagInitStartStopClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnTagInitStartStop.Click

        If IsReaderConnected Then
            Select Case _runMode
                Case RunModes.Idle
                    StartTagInitialization()
                Case RunModes.TagInitialization
                    EndTagInitialization(True)
                ' During a read run this button only re-enables the read start/stop button.
                Case RunModes.ReadTags
                    btnReadTagsStartStop.Enabled = True
            End Select
        End If

    End Sub

    Private Sub OnWriteTagClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnWriteTag.Click

        If _readerControl IsNot Nothing Then
            ' A new tag is taken only during initialization and only while no earlier write is
            ' still pending.
            If _runMode = RunModes.TagInitialization AndAlso Not _isWritePending Then
                SetCurrentTag(_tagManager.NextTag)
            End If
        End If

    End Sub

#End Region

#Region " Validation "

    Protected Function ValidateItemNum(ByVal Ctrl As Control) As Boolean

        ' The description is cleared first, so it stays blank for any value that does not pass the
        ' lookup.
        lblItemNumDescription.Text = Nothing

        Dim valid As Boolean

        ' The empty check uses the untrimmed text. A value of "   " therefore goes to the else
        ' branch, trims to "" and fails the pattern, because the pattern needs at least one
        ' character.
        If String.IsNullOrEmpty(Ctrl.Text) Then
            valid = True
        Else
            Dim itemNum As String = Ctrl.Text.Trim
            Dim item As RenleTro.CabineTRACK.Lordezo.RFIDItemBaseRecord = Nothing

            ' Only letters, digits and hyphens are accepted after trimming. "AB-12" passes, while
            ' "AB 12" fails because of the inner space.
            If Regex.IsMatch(itemNum, "^[A-Za-z0-9\-]+$") Then
                ' In offline mode, any value that passes the pattern is accepted without a host
                ' lookup.
                If Not App.Configuration.OfflineMode Then
                    If _hostControl.LookupItem(itemNum, item, False, DateTime.MinValue) Then
                        lblItemNumDescription.Text = item.Description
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

    Private Sub StartTagInitialization()

        If _runMode = RunModes.Idle Then

            ' The item number and comment are stored before the quantity is checked. They remain
            ' set even when the start is silently refused.
            _tagManager.SetItemNumber(txtItemNumber.Text)
            _comment = txtComment.Text

            ' The quantity must parse as an integer of at least 1. Inputs such as "0" or "abc"
            ' leave the form in Idle with no message.
            If Integer.TryParse(txtQuantity.Text.Trim, _itemCount) AndAlso _itemCount >= 1 Then
                _writtenCount = 0
                ' The next tag is shown and the last item number saved before the mode switch, and
                ' reading starts only after the form is in TagInitialization mode.
                DisplayNextTag()
                App.Configuration.LastItemNumber = txtItemNumber.Text
                SetRunMode(RunModes.TagInitialization)
                _readerControl.StartReading()
            End If

        End If

    End Sub

#End Region

End Class
