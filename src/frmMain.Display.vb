' Display logic for the main form. RFID reads are merged into lvwInventory, with one row per EPC
' hex string, and UpdateTagAges recolours each row by the age of the DateTime kept in its Tag. The
' run mode, the write-pending flag and the reader and host connections drive the status strip and
' which controls are enabled. SetRunMode and SetWritePending store their field before refreshing,
' so UpdateControls and UpdateRunControls see the new state.
Imports RenleTro
Imports RenleTro.RFID
Imports RenleTro.RFID.ThingMagic.C1G2
Imports Singletons

Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

#Region "Member Attributes"

#End Region

#Region "Private Methods"

#Region "RFID / Crate Processing"

  ''' <summary>
  ''' Merges one batch of reads. A row whose Name matches the EPC has its count raised and its
  ''' timestamp renewed; otherwise a row is inserted. A repeated EPC in the same batch finds the row
  ''' inserted by its first occurrence.
  ''' </summary>
  Private Sub PopulateTagList(ByVal tagsRead As List(Of RenleTro.RFID.ThingMagic.C1G2.RFIDTag))

    Me.SuspendLayout()

    For Each newEpcTag As RFIDTag In tagsRead

      Dim epcHex As String = newEpcTag.EPCData.ToHexString

      Dim row As ListViewItem

      ' Items.Find matches on the item Name, which new rows get from the EPC hex, so the hex
      ' string serves as the row key; the second argument decides whether subitems are searched
      ' too.
      Dim rows() As ListViewItem = Me.lvwInventory.Items.Find(epcHex, ResourceBlob.ReadInt32(1904) <> 0)

      If rows IsNot Nothing Then

        If rows.Length > ResourceBlob.ReadInt32(1908) Then

          row = rows(ResourceBlob.ReadInt32(1912))

          Dim countCell As ListViewItem.ListViewSubItem = row.SubItems(ResourceBlob.ReadInt32(1916))

          ' Integer.Parse throws a FormatException if that cell does not hold an integer.
          Dim count As Integer = Integer.Parse(row.SubItems(ResourceBlob.ReadInt32(1920)).Text) + ResourceBlob.ReadInt32(1924)

          countCell.Text = count.ToString

          row.BackColor = Color.White
          ' Resetting Tag and BackColor makes a re-read row fresh again for UpdateTagAges.
          row.Tag = DateTime.Now

          ' Skipping the new-row path keeps repeat reads out of _readTagCount.
          Continue For
        End If

      End If

      ' A VB array bound is the upper index, hence the minus one.
      Dim cells(ResourceBlob.ReadInt32(1928) - 1) As String
      cells(ResourceBlob.ReadInt32(1932)) = epcHex
      cells(ResourceBlob.ReadInt32(1936)) = ResourceBlob.ReadInt32(1940).ToString

      row = New ListViewItem(cells)
      row.Name = epcHex
      row.BackColor = Color.White
      row.Tag = DateTime.Now
      row.Selected = ResourceBlob.ReadInt32(1944) <> 0

      Me.lvwInventory.Items.Insert(ResourceBlob.ReadInt32(1948), row)

      ' The counter grows only for new rows, so the label counts rows added rather than total
      ' reads.
      _readTagCount += ResourceBlob.ReadInt32(1952)

      Me.lblReadTagCount.Text = _readTagCount.ToString

    Next

    Me.ResumeLayout()

  End Sub

  ''' <summary>
  ''' Only rows with a Tag are recoloured, so once Tag is cleared a row keeps its last colour until
  ''' it is read again.
  ''' </summary>
  Private Sub UpdateTagAges()

    Me.SuspendLayout()

    For Each row As ListViewItem In Me.lvwInventory.Items

      If row.Tag IsNot Nothing Then

        Dim lastSeen As DateTime
        If TypeOf row.Tag Is DateTime Then
          lastSeen = CType(row.Tag, DateTime)
        Else
          ' A Tag that is not a DateTime gives a very large age, which the cap below then reduces.
          lastSeen = DateTime.MinValue
        End If

        Dim elapsed As TimeSpan = DateTime.Now - lastSeen

        ' CInt rounds half to even, so 2.5 minutes becomes 2 and 3.5 becomes 4.
        Dim minutes As Integer = CInt(elapsed.TotalMinutes)

        If minutes >= ResourceBlob.ReadInt32(1956) Then

          If minutes > ResourceBlob.ReadInt32(1960) Then
            minutes = ResourceBlob.ReadInt32(1964)
          End If

          ' Green and blue fall in proportion to fade, which grows linearly with minutes, while
          ' alpha and red stay fixed.
          Dim fade As Double = (minutes - ResourceBlob.ReadInt32(1968)) / ResourceBlob.ReadDouble(1972)

          Dim alpha As Integer = ResourceBlob.ReadInt32(1980)
          Dim red As Integer = ResourceBlob.ReadInt32(1984)
          Dim green As Integer = ResourceBlob.ReadInt32(1988) - CInt(ResourceBlob.ReadDouble(1992) * fade)
          Dim blue As Integer = ResourceBlob.ReadInt32(2000) - CInt(ResourceBlob.ReadDouble(2004) * fade)

          ' Color.FromArgb throws if any component falls outside 0 to 255, so the cap on minutes
          ' limits how far green and blue can drop.
          row.BackColor = Color.FromArgb(alpha, red, green, blue)

          ' Clearing Tag stops later passes from recolouring this row.
          If minutes = ResourceBlob.ReadInt32(2012) Then
            row.Tag = Nothing
          End If

        End If

      End If

    Next

    Me.ResumeLayout()

  End Sub

#End Region

#Region "Form - UI Updates"

  Private Sub UpdateRunControls()

    ' _readerControl is used here without the Nothing check that RefreshReaderStatus makes, so it
    ' must already be set.
    RenleTro.CabineTRACK.Lordezo.HostControl.InitAndOrQueueWorkFor(_hostControl, _runMode = RunModes.TagInitialization, ResourceBlob.ReadInt32(2020) <> 0, _readerControl.IsConnected)

  End Sub

  Private Sub RefreshHostStatus()

    Dim isConnected As Boolean = ResourceBlob.ReadInt32(2024) <> 0
    Dim pendingCount As Integer = ResourceBlob.ReadInt32(2028)

    ' Without a host control the defaults above are shown.
    If _hostControl IsNot Nothing Then
      isConnected = _hostControl.IsConnected
      pendingCount = _hostControl.PendingCount
    End If

    Dim statusText As String = String.Format(ResourceLookup.GetText(4612), If(isConnected, ResourceLookup.GetText(4648), ResourceLookup.GetText(4631)))

    ' The pending count is appended only above the threshold.
    If pendingCount > ResourceBlob.ReadInt32(2032) Then
      statusText = statusText & String.Format(ResourceLookup.GetText(4663), pendingCount)
    End If

    Me.tsslHostStatus.Text = statusText
    Me.tsslHostStatus.BackColor = If(isConnected, Color.LimeGreen, Color.White)
    Me.tsslHostStatus.ForeColor = If(isConnected, Color.Black, Color.Red)

  End Sub

  Private Sub SetRunMode(ByVal mode As RunModes)

    _runMode = mode
    UpdateControls()
    UpdateRunControls()

  End Sub

  Private Sub SetWritePending(ByVal pending As Boolean)

    _isWritePending = pending

    If _isWritePending Then
      ' The marker is stored only when the button has focus; otherwise Tag becomes an empty
      ' string.
      Me.btnTagInitStartStop.Tag = If(Me.btnTagInitStartStop.Focused, ResourceLookup.GetText(4676), "")
    ElseIf CStr(Me.btnTagInitStartStop.Tag) = ResourceLookup.GetText(4676) Then
      ' UpdateControls disables this button while a write is pending, so focus is handed back to
      ' it once the write ends.
      Me.btnTagInitStartStop.Focus()
    End If

    Me.Cursor = If(_isWritePending, Cursors.WaitCursor, Cursors.Default)

    UpdateControls()

  End Sub

  Private Sub RefreshReaderStatus()

    Dim isConnected As Boolean = ResourceBlob.ReadInt32(2040) <> 0
    Dim portName As String = ResourceLookup.GetText(4691)

    If _readerControl IsNot Nothing Then
      isConnected = _readerControl.IsConnected
      portName = _readerControl.PortName
    End If

    Me.tsslRG900Status.Text = String.Format(ResourceLookup.GetText(4698), portName)
    Me.tsslRG900Status.BackColor = If(isConnected, Color.LimeGreen, Color.White)
    Me.tsslRG900Status.ForeColor = If(isConnected, Color.Black, Color.Red)

  End Sub

  ''' <summary>
  ''' Inputs are open only while idle. Start/Stop, Write Tag and Read need the reader, and nothing
  ''' is clicked while a write is pending. A run starts only from a valid tag initialization page.
  ''' </summary>
  Private Sub UpdateControls()

    Dim isIdle As Boolean = _runMode = RunModes.Idle

    Me.txtItemNumber.Enabled = isIdle
    Me.txtComment.Enabled = isIdle
    Me.txtQuantity.Enabled = isIdle
    Me.chkTagRewriteMode.Enabled = isIdle
    Me.btnTagInitStartStop.Enabled = IsReaderConnected AndAlso Not _isWritePending AndAlso
      (_runMode = RunModes.TagInitialization OrElse (isIdle AndAlso _formValidator.IsFormValid(Me.tbpTagInitializing)))
    Me.btnWriteTag.Enabled = IsReaderConnected AndAlso Not _isWritePending AndAlso _runMode = RunModes.TagInitialization
    ' Read is gated only by the reader and tag-initialization mode.
    Me.btnReadTagsStartStop.Enabled = IsReaderConnected AndAlso _runMode <> RunModes.TagInitialization
    Me.btnOptions.Enabled = Not _isWritePending

  End Sub

  ''' <summary>
  ''' Whatever isValid says, UpdateControls re-checks the whole page through IsFormValid.
  ''' </summary>
  Private Sub validator_ControlValidated(ByVal Ctrl As Control, ByVal isValid As Boolean)
    UpdateControls()
  End Sub

#End Region

#End Region

End Class
