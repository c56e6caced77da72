' Handles events from the shift manager, the host control and the M5e reader control, and turns
' them into updates of the form's labels, buttons and run controls. Every handler checks
' InvokeRequired and, when called off the UI thread, re-posts itself with the same arguments
' through BeginInvoke, so the real work always runs on the UI thread. Tag writing is driven from
' here: DisplayNextTag shows the tag manager's next tag and enables the write button. While
' _isWritePending is set, write responses and the reader returning to IDLE both flow into
' HandleTagRecord. Handler exceptions are logged or shown in the message label instead of being
' rethrown.
Imports RenleTro.Logger
Imports RenleTro.CabineTRACK.CALVENEX
Imports RenleTro.CabineTRACK.Lordezo
Imports CabineTRACK_Tag_Initializer.TagManager
Imports CabineTRACK_Tag_Initializer.ShiftManager
Imports Westwind.Utilities
Imports RenleTro.RFID.ThingMagic
Imports RenleTro.RFID.ThingMagic.C1G2
Imports RenleTro.CabineTRACK.Lordezo.HostControl

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Reader Mode Settings"

#End Region

#Region "Shift and Settings Control"

    ''' <summary>
    ''' enableWrite starts False and is set only after NextTag returns a tag without throwing, so
    ''' the write button ends up disabled both when no tag is left and when fetching one fails.
    ''' </summary>
    Private Sub DisplayNextTag()
        Dim enableWrite As Boolean = False
        Try
            Dim tag As IAWCTag = _tagManager.NextTag
            If tag IsNot Nothing Then
                Dim tagText As String = tag.TagID
                ' Filtering changes only the text shown; Replace returns a new string, so the
                ' tag's own TagID is left as it was.
                If _isFilterEnabled Then
                    tagText = Replace(tagText, "", "")
                End If
                lblNextTagIdValue.Text = tagText
                enableWrite = True
            Else
                lblMessageValue.Text = ""
            End If
            ' After a successful fetch the message is cleared and its colour reset to black, so a
            ' red error from an earlier call does not linger.
            lblMessageValue.Text = Nothing
            lblMessageValue.ForeColor = System.Drawing.Color.Black
        Catch ex As Exception
            ' On failure the full exception text is shown in red, and enableWrite stays False.
            lblMessageValue.Text = ex.ToString()
            lblMessageValue.ForeColor = System.Drawing.Color.Red
        End Try

        ' The count label sits outside the Try, so it is refreshed even when fetching the next tag
        ' failed. With _itemCount 10 and _writtenCount 4, the first branch passes 4, 10 and the
        ' remaining 6. With 10 written, only written and total are passed. With _itemCount 0, only
        ' the written count is passed.
        If _itemCount > 0 Then
            If _writtenCount < _itemCount Then
                lblCountStatus.Text = String.Format("", _writtenCount, _itemCount, _itemCount - _writtenCount)
            Else
                lblCountStatus.Text = String.Format("", _writtenCount, _itemCount)
            End If
        Else
            lblCountStatus.Text = String.Format("", _writtenCount)
        End If

        btnWriteTag.Enabled = enableWrite
    End Sub

    ''' <summary>
    ''' BeginInvoke does not wait, so the thread raising the shift change carries on before the form
    ''' is updated. The second pass, on the UI thread, refreshes the status label and shows the next
    ''' tag only if the tag-initializing tab passes validation.
    ''' </summary>
    Private Sub shiftChange(ByVal newShift As ShiftManager)
        Try
            If InvokeRequired Then
                BeginInvoke(New ShiftManager.OnShiftChangeDelegate(AddressOf shiftChange), newShift)
            Else
                UpdateStatusLabel()
                If _formValidator.IsFormValid(tbpTagInitializing) Then
                    DisplayNextTag()
                End If
            End If
        Catch ex As Exception
            ' Errors are logged rather than rethrown so the shift manager's caller is not
            ' interrupted.
            Logger.Log(LogLevel.Error, "frmMain.shiftChange", ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Apply a new hostconnectionstatus to the visible form gui
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="connected"></param>
    ''' <remarks></remarks>
    Private Sub hostConnectionStatusChanged(ByVal sender As RenleTro.CabineTRACK.Lordezo.HostControl, ByVal connected As Boolean)
        ' This handler and the two observation handlers below follow the same pattern and all end
        ' in RefreshHostStatus on the UI thread.
        Try
            If InvokeRequired Then
                BeginInvoke(New ConnectionStatusChangedDelegate(AddressOf hostConnectionStatusChanged), sender, connected)
            Else
                RefreshHostStatus()
            End If
        Catch ex As Exception
            Logger.Log(LogLevel.Error, "frmMain.hostConnectionStatusChanged", ex)
        End Try
    End Sub


    Private Sub tagObservationAdded(ByVal sender As RenleTro.CabineTRACK.Lordezo.HostControl, ByVal totalAdded As Integer)
        Try
            If InvokeRequired Then
                BeginInvoke(New TagObservationSentDelegate(AddressOf tagObservationAdded), sender, totalAdded)
            Else
                RefreshHostStatus()
            End If
        Catch ex As Exception
            Logger.Log(LogLevel.Error, "frmMain.tagObservationAdded", ex)
        End Try
    End Sub

    Private Sub tagObservationStored(ByVal sender As RenleTro.CabineTRACK.Lordezo.HostControl, ByVal totalStored As Integer)
        Try
            If InvokeRequired Then
                BeginInvoke(New TagObservationStoredDelegate(AddressOf tagObservationStored), sender, totalStored)
            Else
                RefreshHostStatus()
            End If
        Catch ex As Exception
            Logger.Log(LogLevel.Error, "frmMain.tagObservationStored", ex)
        End Try
    End Sub

#End Region

#Region "Reader Control"

    ''' <summary>
    ''' Reader connect and disconnect events arrive here and are applied on the UI thread.
    ''' </summary>
    Private Sub M5EConnStatusChanged(ByVal connected As Boolean)
        Try
            If InvokeRequired Then
                BeginInvoke(New M5eControl.ConnectionStatusChangedDelegate(AddressOf M5EConnStatusChanged), connected)
            Else
                ' A reader connection change affects the status display, the inputs and buttons
                ' and the run controls together.
                RefreshReaderStatus()
                UpdateControls()
                UpdateRunControls()
            End If
        Catch ex As Exception
            Logger.Log(LogLevel.Error, "frmMain.M5EConnStatusChanged", ex.ToString())
        End Try

    End Sub
    Private Sub M5EStatusChange(ByVal sender As M5eControl, ByVal newState As M5eControl.CtrlState)
        Try
            If InvokeRequired Then
                BeginInvoke(New M5eControl.StatusChangeDelegate(AddressOf M5EStatusChange), sender, newState)
            Else

                ' While a write is pending, the reader returning to IDLE is treated as the end of
                ' the write and fed through the same record handling as written tags, as a Complete
                ' record.
                If _isWritePending And newState = M5eControl.CtrlState.IDLE Then
                    HandleTagRecord(New WriteTagRecord("", WriteTagRecord.TagError.Complete))
                End If
                ' The status is refreshed after any pending write has been handled, so the display
                ' shows the state that HandleTagRecord leaves behind.
                RefreshReaderStatus()
            End If
        Catch ex As Exception
            Logger.Log(LogLevel.Error, "frmMain.M5EStatusChange", ex.ToString())
        End Try
    End Sub

    Private Sub M5eReaderInformationChanged(ByVal sender As M5eControl, ByVal newInfo As ReaderInformation)
        Try
            ' Re-posts itself to the UI thread in the same way as the other reader callbacks.
            If InvokeRequired Then
                BeginInvoke(New M5eControl.ReaderInformationChangeDelegate(AddressOf M5eReaderInformationChanged), sender, newInfo)
            End If
        Catch ex As Exception
            Logger.Log(LogLevel.Error, "frmMain.M5eReaderInformationChanged", ex.ToString())
        End Try

    End Sub
    Private Sub RFIDTagRead(ByVal sender As M5eControl, ByVal tagsRead As List(Of RFIDTag))
        Try
            If InvokeRequired Then
                BeginInvoke(New M5eControl.RFIDTagsReadDelegate(AddressOf RFIDTagRead), sender, tagsRead)
            Else
                ' Unlike write responses, read tags are passed to PopulateTagList whatever the
                ' current run mode.
                PopulateTagList(tagsRead)
            End If

        Catch ex As Exception
            Logger.Log(LogLevel.Error, "frmMain.RFIDTagRead", ex.ToString())
        End Try

    End Sub
    ''' <summary>
    ''' The sender is typed as Object here and is passed through unchanged when the call is
    ''' re-posted to the UI thread.
    ''' </summary>
    Private Sub tagWriteResponse(ByVal sender As Object, ByVal returnData As WriteTagRecord)
        Try
            If InvokeRequired Then
                BeginInvoke(New M5eControl.TagWriteResponseDelegate(AddressOf tagWriteResponse), sender, returnData)
            Else
                ' Write responses count only in TagInitialization mode and only while a write is
                ' pending; otherwise they are dropped.
                Select Case _runMode
                    Case RunModes.TagInitialization
                        If _isWritePending Then
                            HandleTagRecord(returnData)
                        End If
                End Select

            End If
        Catch ex As Exception
            Logger.Log(LogLevel.Error, "frmMain.tagWriteResponse", ex.ToString())
        End Try

    End Sub

#End Region
End Class
