Imports NorthernApex.RFID.EPCglobal
Imports NorthernApex.RFID.EPCglobal.TDS
Imports NorthernApex.RFID.ThingMagic
Imports NorthernApex.CabineTRACK.Primewood
Imports NorthernApex.CabineTRACK.AWC

Partial Public Class frmMain
    Inherits Form

#Region "Declarations"

#End Region

    Private Sub BeginReadCycle(ByVal clearInputs As Boolean)
        ' Acts only during tag initialization. Returning to Idle lets the timer resume read
        ' cycles.
        If _runMode = RunModes.TagInitialization Then
            Me.lblMessage.Text = Nothing
            Me.SetRunMode(RunModes.Idle)
            If clearInputs Then
                Me.txtTagNumber.Text = Nothing
                Me.lblTagType.Text = Nothing
                Me.txtStartNumber.Text = Nothing
                Me.txtComment.Text = ""
                Me.btnStart.Enabled = True
            End If
            Me.txtTagNumber.Focus()
        End If
    End Sub

    Private Sub HandleTagRecord(ByVal record As WriteTagRecord)
        If record.Success Then
            If _isFilterEnabled Then
                Me.RecordObservation(CType(record.TagId, IAWCTag), TagObservation.ObservationType.ConvertWCSuccess)
            Else
                Me.RecordObservation(CType(record.TagId, IAWCTag), TagObservation.ObservationType.InitializeWCSuccess)
            End If
            ' Only successful writes count toward _itemCount, so failed writes do not shorten a
            ' batch run.
            _attemptCount += 1

            If Not _isFilterEnabled Then
                ' Increment the current batch index in initialize mode.
                _tagManager.Increment()
            End If

            Me.lblStatus.Text = ""
            Me.lblStatus.ForeColor = Color.Green
            Me.lblLastTag.Text = record.TagId.ToString()
            _currentTag = Nothing
            CheckForTagSkipPossibility()
        Else

            ' Only a write error moves the initialize batch index on, so the next tag gets a fresh
            ' identifier. Any other error keeps the index and the same identifier is tried again.
            Select Case record.Error

                Case WriteTagRecord.TagError.WriteError

                    If Not _isFilterEnabled Then
                        _tagManager.Increment()
                    End If
                    CheckForTagSkipPossibility()

            End Select

            Me.lblStatus.Text = String.Format("", record.RadioStatus)
            Me.lblStatus.ForeColor = Color.Red
        End If

        Me.OnActiveChanged(True)

        ' End batch run if converting or initializing N tags.
        If (_itemCount > 0) And Not (_attemptCount < _itemCount) Then
            ' Reached only when a batch limit is set: an _itemCount of zero runs without limit.
            ' With _itemCount 5, the batch ends after the fifth successful write, since only
            ' successes raise _attemptCount.
            Me.BeginReadCycle(True)
        End If

    End Sub

    ''' <summary>
    ''' Called when the Options dialog is (re-)opened, to apply changes to existing reader hardware
    ''' (setting power level, for example) and the current shift manager.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnOptionsRequested(ByVal sender As Object, ByVal e As EventArgs)
        If CheckPassword(App.Configuration.OptionsPassword) Then
            ' The second argument tells the dialog whether the form is running, meaning not idle.
            Dim form = New frmOptions(_readerControl, (_runMode <> RunModes.Idle))
            Try
                Dim oldDisplay As Byte = 0
                Dim oldReader As Byte = 0
                Dim oldBoard As Byte = 0
                Dim oldProduct As Byte = 0
                Dim oldRegion As Byte = 0


                ' Values are captured before the dialog opens so changes made in it can be
                ' detected afterwards.
                oldDisplay = App.Configuration.DisplayDefault
                oldReader = App.Configuration.ReaderDefault
                oldBoard = App.Configuration.BoardType
                oldProduct = App.Configuration.ProductType
                oldRegion = App.Configuration.DefaultSettings


                Dim oldTimeStamp As TimeSpan
                Dim oldScrapTimeStamp As TimeSpan
                Dim oldTestTimeStamp As TimeSpan

                oldTimeStamp = App.Configuration.BatchWait
                oldScrapTimeStamp = App.Configuration.ScrapBatchWait
                oldTestTimeStamp = App.Configuration.TestBatchWait


                Dim oldUser As String
                oldUser = App.Configuration.CurrentUser


                Dim result As DialogResult = form.ShowDialog()


                ' A changed user resets the host connection and reconnects it.
                If App.Configuration.CurrentUser <> oldUser Then
                    _hostControl.Reset(True, True, True)
                    _hostControl.Disconnect(1000)
                    _hostControl.Connect()
                End If


                If oldTimeStamp <> App.Configuration.BatchWait OrElse oldScrapTimeStamp <> App.Configuration.ScrapBatchWait OrElse _
                oldTestTimeStamp <> App.Configuration.TestBatchWait Then
                    _shiftManager = New ShiftManager(App.Configuration.BatchWait, App.Configuration.ScrapBatchWait, App.Configuration.TestBatchWait)
                    UpdateStatusLabel()
                    ' Built after the new shift manager so it takes the new batch timings.
                    _tagManager = New TagManager(_shiftManager)
                ElseIf App.Configuration.DisplayDefault <> oldDisplay OrElse App.Configuration.ReaderDefault <> oldReader OrElse _
                App.Configuration.BoardType <> oldBoard OrElse App.Configuration.ProductType <> oldProduct OrElse _
                App.Configuration.DefaultSettings <> oldRegion Then
                    ' Timings are unchanged, so the current shift manager is kept and only the tag
                    ' manager is rebuilt for the new defaults.
                    _tagManager = New TagManager(_shiftManager)
                End If


                ' A reader that stopped responding or sits on a port other than the configured one
                ' is disconnected here, so the next block reconnects it on the configured port.
                If _readerControl.IsConnected Then
                    If Not _readerControl.IsResponding OrElse _readerControl.PortName <> App.Configuration.ReaderPort Then
                        _readerControl.Disconnect(1000)
                    End If
                End If

                If Not _readerControl.IsConnected Then
                    ' The port is only assigned while disconnected.
                    _readerControl.PortName = App.Configuration.ReaderPort
                    _readerControl.Connect()
                End If

                ' Power is reapplied whenever the dialog closes, however it was closed.
                _readerControl.Power = App.Configuration.ReaderPower

            Finally
                If form IsNot Nothing Then
                    form.Dispose()
                End If
            End Try

        End If
    End Sub

    Private Sub SetCurrentTag(ByVal tag As IAWCTag)
        ' Marks the form inactive while a write is pending; HandleTagRecord marks it active again
        ' once the result arrives.
        Me.OnActiveChanged(False)

        Me.lblStatus.Text = ""
        Me.lblStatus.ForeColor = Color.Green
        ' Held until a successful write clears it.
        _currentTag = tag

        If Not _isFilterEnabled Then
            _readerControl.WriteTag(1, CType(tag, EPCEncoding))
            Return
        End If

        _readerControl.ConvertTag(1, CType(tag, EPCEncoding))
    End Sub

    Private Sub OnTimerTick(ByVal sender As Object, ByVal e As EventArgs)
        If IsRunning Then
            ' Each tick alternates reading: Idle starts a read and switches to ReadTags, and the
            ' next tick stops it and returns to Idle.
            Select Case _runMode
                Case RunModes.Idle
                    Me.HandleIdle()
                Case RunModes.TagInitialization
                    Me.frmLabel3x3.UnlockControls(True)
                Case RunModes.ReadTags
                    Me.HandleReadTags()
            End Select
        End If
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs)
        ' The list and the counter shown on the form start empty on every load.
        Me.lstTags.Items.Clear()
        _lastTagId = 0
        Me.lblCount.Text = _lastTagId.ToString()
    End Sub

    Private Sub HandleIdle()
        If _runMode = RunModes.Idle Then
            Me.SetRunMode(RunModes.ReadTags)
            Me.pbRead.Value = 0
            Me.pbRead.Visible = True
            _readerControl.StartRead(1)
        End If
    End Sub

    Private Sub HandleReadTags()
        If _runMode = RunModes.ReadTags Then
            Me.pbRead.Visible = False
            _readerControl.StopRead(1)
            Me.SetRunMode(RunModes.Idle)
        End If
    End Sub

    Private Sub OnRefreshClicked(ByVal sender As Object, ByVal e As EventArgs)
        UpdateTagAges()
    End Sub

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
        ' Every observation carries the form's current comment.
        observation.Comment = _comment
        observation.ProviderBasedScrap = False
        _hostControl.SubmitObservation(observation)
    End Sub

    Private Sub UpdateStatusLabel()
        Me.tsslShift.Text = String.Format("", _shiftManager.BatchCount.ToString(), _shiftManager.CurrentShift)
    End Sub
End Class
