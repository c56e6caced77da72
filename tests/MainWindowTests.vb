Imports CabineTRACK_Tag_Initializer
Imports RenleTro.CabineTRACK.Lordezo
Imports RenleTro.RFID.ThingMagic

' The main window's jobs, driven through its own buttons with the reader and host stand-ins.
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly _form As frmMain

    Public Sub New()
        With App.Configuration
            .AdminPasswordHash = Security.EncryptStringMD5(Ui.Password)
            .OfflineMode = False
            .ReaderPort = M5eControl.StandInSerialNumber
            .ReaderPower = 30
            .MySettingsUpgraded = True
        End With
        _form = New frmMain()
        _form.Show()
        Assert.True(WaitFor(Function() Reader.IsConnected AndAlso Host.IsConnected AndAlso _form.btnReadTagsStartStop.Enabled))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Mode <> 0 Then _form.btnTagInitStartStop.PerformClick()
        _form.Close()
        _form.Dispose()
    End Sub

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
            Return CInt(GetField(Of Object)(_form, "_runMode"))
        End Get
    End Property

    <Fact>
    Public Sub StartShowsReaderAndHostConnected()
        Assert.Equal(Color.LimeGreen, _form.tsslRG900Status.BackColor)
        Assert.Equal(Color.LimeGreen, _form.tsslHostStatus.BackColor)
        Assert.Equal(2, _form.tbcModes.TabPages.Count)
    End Sub
    ' Fills the tag initialization page and clicks Start.
    Private Sub StartRun(ByVal item As String, ByVal quantity As String)
        _form.txtItemNumber.Text = item
        _form.txtComment.Text = "from test"
        _form.txtQuantity.Text = quantity
        _form.btnTagInitStartStop.PerformClick()
        Pump(200)
    End Sub

    Private Sub WriteOne()
        Dim before As Integer = Host.Sent.Count
        _form.btnWriteTag.PerformClick()
        Assert.True(WaitFor(Function() Not GetField(Of Boolean)(_form, "_active") AndAlso Host.Sent.Count > before OrElse _form.lblResultValue.ForeColor = Color.Red))
    End Sub

    <Fact>
    Public Sub RunWritesQuantityTagsReportsThemAndEnds()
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
        Dim sent As TagObservation = Host.Sent.Last()
        Assert.Equal(TagObservation.ObservationType.InitializeWCSuccess, sent.ObsType)
        Assert.Equal("from test", sent.Comment)
        Assert.Equal(first, sent.Tag.ToString())
        Assert.Equal(1, Mode)
        WriteOne()
        Assert.Equal(sentBefore + 2, Host.Sent.Count)
        Assert.Equal(0, Mode)
        Assert.Equal("", _form.txtItemNumber.Text)
        Assert.Equal("", _form.txtQuantity.Text)
        Assert.True(_form.txtItemNumber.Enabled)
    End Sub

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
        _form.txtItemNumber.Text = "W9999999"
        Assert.Equal(Color.MistyRose, _form.txtItemNumber.BackColor)
        Assert.Equal("", _form.lblItemNumDescription.Text)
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
        Dim messages As List(Of String) = WithDialogs(Sub() _form.chkTagRewriteMode.Checked = True, EnterPassword("wrong"))
        Assert.False(_form.chkTagRewriteMode.Checked)
        Assert.Single(messages)
        WithDialogs(Sub() _form.chkTagRewriteMode.Checked = True, EnterPassword(Ui.Password))
        Assert.True(_form.chkTagRewriteMode.Checked)
        StartRun("W1000003", "1")
        WriteOne()
        Assert.Equal(TagObservation.ObservationType.ConvertWCSuccess, Host.Sent.Last().ObsType)
    End Sub
End Class
