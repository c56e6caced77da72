' Runs the form's tag workflows: writing or converting tags one at a time, continuous reading, and
' applying option changes. SetCurrentTag marks a write pending and sends the tag to the reader.
' HandleTagRecord takes the result, reports it to the host, advances the tag manager and ends the
' batch once the count is met. The workflow state lives in shared fields: _runMode,
' _isFilterEnabled, _writtenCount, _itemCount, _currentTag and _tagManager. The options handler
' rebuilds the shift and tag managers and reconnects the host and reader when their settings
' change.
Imports RenleTro.RFID.EPCglobal
Imports RenleTro.RFID.ThingMagic
Imports RenleTro.CabineTRACK.Lordezo
Imports RenleTro.CabineTRACK.CALVENEX

Partial Public Class frmMain
    Inherits Form

#Region "Declarations"

#End Region

    ''' <summary>
    ''' With clearInputs True, the item, quantity and comment fields are emptied and the start
    ''' button is re-enabled. With False, the entered values stay for the next run. Focus returns to
    ''' the item number field in both cases.
    ''' </summary>
    Private Sub EndTagInitialization(ByVal clearInputs As Boolean)
        ' Acts only during tag initialization: the run ends and the form returns to Idle.
        If _runMode = RunModes.TagInitialization Then
            Me.lblMessageValue.Text = Nothing
            Me.SetRunMode(RunModes.Idle)
            If clearInputs Then
                Me.txtItemNumber.Text = Nothing
                Me.lblItemNumDescription.Text = Nothing
                Me.txtQuantity.Text = Nothing
                Me.txtComment.Text = ""
                Me.btnTagInitStartStop.Enabled = True
            End If
            Me.txtItemNumber.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Handles the outcome of a write or conversion started by SetCurrentTag. _isFilterEnabled
    ''' selects convert mode or initialize mode, and that choice sets both the observation type sent
    ''' to the host and whether the batch index advances.
    ''' </summary>
    Private Sub HandleTagRecord(ByVal record As WriteTagRecord)
        If record.Success Then
            If _isFilterEnabled Then
                Me.RecordObservation(CType(record.TagId, IAWCTag), TagObservation.ObservationType.ConvertWCSuccess)
            Else
                Me.RecordObservation(CType(record.TagId, IAWCTag), TagObservation.ObservationType.InitializeWCSuccess)
            End If
            ' Only successful writes raise this counter, which the batch-limit check below
            ' compares with _itemCount.
            _writtenCount += 1

            If Not _isFilterEnabled Then
                ' Increment the current batch index in initialize mode.
                _tagManager.Increment()
            End If

            Me.lblResultValue.Text = ""
            Me.lblResultValue.ForeColor = Color.Green
            Me.lblLastTagIdValue.Text = record.TagId.ToString()
            ' The current tag is cleared before the next one is displayed, so a later result
            ' cannot be matched to the tag that was just finished.
            _currentTag = Nothing
            DisplayNextTag()
        Else

            ' Only WriteError skips ahead to the next tag. Any other error code leaves the current
            ' tag in place and neither advances the index nor counts.
            Select Case record.Error

                Case WriteTagRecord.TagError.WriteError

                    If Not _isFilterEnabled Then
                        _tagManager.Increment()
                    End If
                    DisplayNextTag()

            End Select

            Me.lblResultValue.Text = String.Format("", record.RadioStatus)
            Me.lblResultValue.ForeColor = Color.Red
        End If

        ' Clears the pending flag set by SetCurrentTag, for both success and failure.
        Me.SetWritePending(False)

        ' End batch run if converting or initializing N tags.
        If (_itemCount > 0) And Not (_writtenCount < _itemCount) Then
            ' Reached only when a batch limit is set: an _itemCount of zero runs without limit.
            ' With _itemCount 5, the batch ends after the fifth successful write, since only
            ' successes raise _writtenCount.
            Me.EndTagInitialization(True)
        End If

    End Sub

    ''' <summary>
    ''' Called when the Options dialog is (re-)opened, to apply changes to existing reader hardware
    ''' (setting power level, for example) and the current shift manager.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnOptionsRequested(ByVal sender As Object, ByVal e As EventArgs) Handles btnOptions.Click
        ' The dialog opens only after the admin password check. It is told whether a run is active
        ' (any mode other than Idle).
        If CheckPassword(App.Configuration.AdminPasswordHash) Then
            Dim form = New frmOptions(_readerControl, (_runMode <> RunModes.Idle))
            Try
                Dim oldMfrCode As Byte = 0
                Dim oldPlantCode As Byte = 0
                Dim oldStationId As Byte = 0
                Dim oldFilterValue As Byte = 0
                Dim oldProcessCode As Byte = 0


                ' These values are captured before the dialog opens so they can be compared
                ' afterwards to see what the dialog changed.
                oldMfrCode = App.Configuration.MfrCode
                oldPlantCode = App.Configuration.PlantCode
                oldStationId = App.Configuration.StationId
                oldFilterValue = App.Configuration.FilterValue
                oldProcessCode = App.Configuration.DefaultProcessCode


                Dim oldShift1Start As TimeSpan
                Dim oldShift2Start As TimeSpan
                Dim oldShift3Start As TimeSpan

                oldShift1Start = App.Configuration.Shift1StartTime
                oldShift2Start = App.Configuration.Shift2StartTime
                oldShift3Start = App.Configuration.Shift3StartTime


                Dim oldHostIpAddress As String
                oldHostIpAddress = App.Configuration.HostIpAddress


                ' ShowDialog is modal, so the code below runs only after the dialog has closed,
                ' against the updated configuration.
                form.ShowDialog()


                ' A changed host address resets the host connection and reconnects it there.
                If App.Configuration.HostIpAddress <> oldHostIpAddress Then
                    _hostControl.Address = App.Configuration.HostIpAddress
                    _hostControl.Reset(True, True, True)
                    _hostControl.Disconnect(1000)
                    _hostControl.Connect()
                End If


                ' If the shift times changed, a new shift manager is built with its shift-change
                ' handler. The tag manager is rebuilt from it, which also covers any identity-code
                ' changes. If only the manufacturer, plant, station, filter or process codes
                ' changed, the tag manager is rebuilt on the existing shift manager.
                If oldShift1Start <> App.Configuration.Shift1StartTime OrElse oldShift2Start <> App.Configuration.Shift2StartTime OrElse _
                oldShift3Start <> App.Configuration.Shift3StartTime Then
                    _shiftManager = New ShiftManager(App.Configuration.Shift1StartTime, App.Configuration.Shift2StartTime, App.Configuration.Shift3StartTime)
                    AddHandler _shiftManager.OnShiftChange, AddressOf shiftChange
                    UpdateStatusLabel()
                    ' The tag manager is created after the new shift manager because it is
                    ' constructed from it.
                    _tagManager = New TagManager(_shiftManager)
                ElseIf App.Configuration.MfrCode <> oldMfrCode OrElse App.Configuration.PlantCode <> oldPlantCode OrElse _
                App.Configuration.StationId <> oldStationId OrElse App.Configuration.FilterValue <> oldFilterValue OrElse _
                App.Configuration.DefaultProcessCode <> oldProcessCode Then
                    _tagManager = New TagManager(_shiftManager)
                End If


                ' A reader that is not responding, or that sits on a port other than the
                ' configured one, is disconnected here so that the next block reconnects it on the
                ' configured port.
                If _readerControl.IsConnected Then
                    If Not _readerControl.IsResponding OrElse _readerControl.PortName <> App.Configuration.ReaderPort Then
                        _readerControl.Disconnect(1000)
                    End If
                End If

                If Not _readerControl.IsConnected Then
                    _readerControl.PortName = App.Configuration.ReaderPort
                    _readerControl.Connect()
                End If

                ' Power is set every time the dialog closes, whether or not the connection
                ' changed.
                _readerControl.Power = App.Configuration.ReaderPower

            Finally
                ' Finally disposes the dialog even if reconnecting or rebuilding throws.
                If form IsNot Nothing Then
                    form.Dispose()
                End If
            End Try

        End If
    End Sub

    ''' <summary>
    ''' In initialize mode the tag is written; with the filter enabled it is converted instead. Both
    ''' calls pass 1 as their first argument, and the result comes back through HandleTagRecord.
    ''' </summary>
    Private Sub SetCurrentTag(ByVal tag As IAWCTag)
        ' Marks the form busy while a write is pending; HandleTagRecord clears it once the result
        ' arrives.
        Me.SetWritePending(True)

        Me.lblResultValue.Text = ""
        Me.lblResultValue.ForeColor = Color.Green
        _currentTag = tag

        If Not _isFilterEnabled Then
            _readerControl.WriteTag(1, CType(tag, EPCEncoding))
            Return
        End If

        _readerControl.ConvertTag(1, CType(tag, EPCEncoding))
    End Sub

    Private Sub OnReadTagsStartStopClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnReadTagsStartStop.Click
        If IsReaderConnected Then
            ' Each click alternates reading: Idle starts a read and switches to ReadTags, and the
            ' next click stops it and returns to Idle.
            Select Case _runMode
                Case RunModes.Idle
                    Me.StartReadingTags()
                Case RunModes.ReadTags
                    Me.StopReadingTags()
            End Select
        End If
    End Sub

    Private Sub OnClearInventoryClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearInventory.Click
        ' Clear empties the list and the counter shown on the form.
        Me.lvwInventory.Items.Clear()
        _readTagCount = 0
        Me.lblReadTagCount.Text = _readTagCount.ToString()
    End Sub

    ''' <summary>
    ''' Does nothing outside Idle. The progress bar is reset and shown before reading starts.
    ''' </summary>
    Private Sub StartReadingTags()
        If _runMode = RunModes.Idle Then
            Me.SetRunMode(RunModes.ReadTags)
            Me.pbRead.Value = 0
            Me.pbRead.Visible = True
            _readerControl.StartRead(1)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing outside ReadTags. It hides the bar and stops the reader before returning to
    ''' Idle.
    ''' </summary>
    Private Sub StopReadingTags()
        If _runMode = RunModes.ReadTags Then
            Me.pbRead.Visible = False
            _readerControl.StopRead(1)
            Me.SetRunMode(RunModes.Idle)
        End If
    End Sub

    ''' <summary>
    ''' Each timer tick refreshes the ages shown for inventory entries.
    ''' </summary>
    Private Sub OnInventoryColorUpdateTick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrInventoryColorUpdate.Tick
        UpdateTagAges()
    End Sub

    ''' <summary>
    ''' Builds one observation with the current time, the station name, reader 0, antenna 1 and the
    ''' current comment. Location, defect and user are left empty. The observation is then handed to
    ''' the host connection.
    ''' </summary>
    Private Sub RecordObservation(ByVal tag As IAWCTag, ByVal obsType As TagObservation.ObservationType)
        Dim observation As TagObservation = New TagObservation()
        observation.Timestamp = Date.Now
        observation.StationName = App.Configuration.StationName
        observation.Location = Nothing
        observation.LocationCode = Nothing
        observation.ObsType = obsType
        observation.ReaderId = 0
        observation.Antenna = 1
        observation.Tag = CType(tag, EPCEncoding)
        observation.DefectCode = Nothing
        observation.UserId = Nothing
        observation.Comment = _comment
        observation.ProviderBasedScrap = False
        _hostControl.SubmitObservation(observation)
    End Sub

    Private Sub UpdateStatusLabel()
        ' Shows the batch count and current shift of the active shift manager. It is called again
        ' whenever the shift manager is replaced.
        Me.tsslCurrentShift.Text = String.Format("", _shiftManager.BatchCount.ToString(), _shiftManager.CurrentShift)
    End Sub
End Class
