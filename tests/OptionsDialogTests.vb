Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports netDumbster.smtp
Imports CabineTRACK_Tag_Initializer
Imports RenleTro.RFID.ThingMagic

' The Options dialog, opened as the main window opens it and driven through its own controls.
Public Class OptionsDialogTests
    Implements IDisposable

    ''' <summary>
    ''' One reader is shared by every test in the class and handed to each dialog, as the main
    ''' window does. A test that disconnects it reconnects it with InitPorts.
    ''' </summary>
    Private Shared ReadOnly Reader As New M5eControl()
    ''' <summary>
    ''' VB runs field initializers before the constructor body, so the snapshot holds the settings
    ''' as they were before the constructor's changes. Dispose restores both the settings and the
    ''' file.
    ''' </summary>
    Private ReadOnly _saved As New ConfigSnapshot()
    Private _form As frmOptions

    ''' <summary>
    ''' Known values let OpensOnGeneral compare every box. OfflineMode True shows as a checked
    ''' simple-validation box, and integrated security False shows as a checked SQL-login box. The
    ''' e-mail addresses are empty so the bad-address case can compare against "".
    ''' </summary>
    Public Sub New()
        With App.Configuration
            .StationName = "Station-T7" : .HostIpAddress = "127.0.0.2" : .OfflineMode = True
            .MfrCode = 123 : .ReaderPower = 17 : .ReaderPort = M5eControl.StandInSerialNumber
            .Shift2StartTime = New TimeSpan(13, 45, 0)
            .SqlServer = "dbhost\SQL" : .SqlDatabase = "TagsDb" : .SqlIntegratedSecurity = False
            .SqlUserId = "tagger" : .SqlPassword = "s3cret"
            .FromAddress = "" : .ToAddress = ""
            .AdminPasswordHash = Security.EncryptStringMD5(Ui.Password)
        End With
    End Sub

    ''' <summary>
    ''' The dialog is closed before the settings are restored, so nothing it does on closing can
    ''' undo the restore.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _form IsNot Nothing Then
            _form.Close()
            _form.Dispose()
        End If
        _saved.Dispose()
    End Sub

    ''' <summary>
    ''' The dialog counts as loaded once it is visible and cboProcessCode has items; tests must not
    ''' edit boxes before that.
    ''' </summary>
    Private Sub Open(Optional ByVal viewOnly As Boolean = False)
        _form = New frmOptions(Reader, viewOnly)
        _form.Show()
        Assert.True(WaitFor(Function() _form.Visible AndAlso _form.cboProcessCode.Items.Count > 0))
    End Sub

    ''' <summary>
    ''' The order matches the pages array in MenuButtonsSwitchPages, so index i pairs each button
    ''' with its page.
    ''' </summary>
    Private Function MenuButtons() As Button()
        Return {_form.btnGeneral, _form.btnDatabase, _form.btnSecurity, _form.btnRG900RFID, _form.btnShifts, _form.btnTagData}
    End Function

    <Fact>
    Public Sub OpensOnGeneralWithTheSavedSettings()
        Open()
        Assert.Equal("General_selected", _form.lblOptionName.Text)
        Assert.Same(_form.tabGeneral, _form.tbcOptions.SelectedTab)
        Assert.Equal({"Station-T7", "127.0.0.2", "123", "17", "dbhost\SQL", "TagsDb", "tagger", "s3cret"},
                     {_form.txtStationName.Text, _form.txtHostIPAdrs.Text, _form.txtMfrCode.Text, _form.txtRG900Power.Text,
                      _form.txtHostSQLDataSource.Text, _form.txtHostSqlInitialCatalog.Text, _form.txtHostSQLUser.Text, _form.txtHostSQLPassword.Text})
        Assert.True(_form.chkUseSimpleItemNumValidation.Checked)
        Assert.True(_form.cbHostUseSQLLogin.Checked)
        Assert.Equal(New TimeSpan(13, 45, 0), _form.dtpShift2StartTime.Value.TimeOfDay)
        ' The serial-number list holds only the shared reader's port, and that port is selected.
        Assert.Equal({M5eControl.StandInSerialNumber}, _form.cboRG900SerialNumber.Items.Cast(Of String)())
        Assert.Equal(M5eControl.StandInSerialNumber, _form.cboRG900SerialNumber.SelectedItem)
    End Sub

    ' Each page's tab is found from its button's name, so every button is tried.
    <Fact>
    Public Sub MenuButtonsSwitchPagesAndHighlightThemselves()
        Open()
        Dim pages As TabPage() = {_form.tabGeneral, _form.tabDatabase, _form.tabSecurity, _form.tabRG900RFID, _form.tabShifts, _form.tabTagData}
        ' The order runs 1 to 5 and then 0, so every click leaves the current page, and the last
        ' one returns to General.
        For Each i As Integer In {1, 2, 3, 4, 5, 0}
            Dim pressed As Button = MenuButtons()(i)
            pressed.PerformClick()
            Assert.Same(pages(i), _form.tbcOptions.SelectedTab)
            Assert.Equal(pressed.Text & "_selected", _form.lblOptionName.Text)
            ' Exactly one button carries the highlight colour: the one just pressed.
            Assert.Equal({pressed}, MenuButtons().Where(Function(b) b.BackColor = SystemColors.Highlight))
        Next
    End Sub

    <Fact>
    Public Sub OkSavesTheEditedValues()
        ' The saved file is read back with Load rather than the in-memory settings, which shows OK
        ' wrote it.
        Open()
        _form.txtStationName.Text = "Station-U8"
        ' Unchecking simple validation is saved as OfflineMode False.
        _form.chkUseSimpleItemNumValidation.Checked = False
        _form.txtHostIPAdrs.Text = "127.0.0.3"
        _form.txtMfrCode.Text = "201"
        _form.txtRG900Power.Text = "25"
        ' The seconds are dropped on saving: 15:10:30 is stored as 15:10:00.
        _form.dtpShift2StartTime.Value = Date.Today.Add(New TimeSpan(15, 10, 30))
        ' Turning SQL login off is saved as integrated security True, with an empty user and
        ' password.
        _form.cbHostUseSQLLogin.Checked = False
        _form.txtFromAddress.Text = "station@plant.example"
        _form.txtToAddress.Text = "office@plant.example"
        _form.btnOK.PerformClick()
        Assert.Equal(DialogResult.OK, _form.DialogResult)
        Dim saved As ApplicationConfiguration = ApplicationConfiguration.Load()
        Assert.Equal({"Station-U8", "127.0.0.3", "", "", "station@plant.example", "office@plant.example"},
                     {saved.StationName, saved.HostIpAddress, saved.SqlUserId, saved.SqlPassword, saved.FromAddress, saved.ToAddress})
        Assert.False(saved.OfflineMode)
        Assert.True(saved.SqlIntegratedSecurity)
        Assert.Equal(CByte(201), saved.MfrCode)
        Assert.Equal(25, saved.ReaderPower)
        Assert.Equal(New TimeSpan(15, 10, 0), saved.Shift2StartTime)
    End Sub

    <Fact>
    Public Sub CancelKeepsTheConfiguration()
        Open()
        _form.txtMfrCode.Text = "201"
        _form.txtStationName.Text = "Station-U8"
        _form.btnCancel.PerformClick()
        ' Cancel leaves the in-memory settings as they were, despite the edits.
        Assert.Equal(DialogResult.Cancel, _form.DialogResult)
        Assert.Equal(CByte(123), App.Configuration.MfrCode)
        Assert.Equal("Station-T7", App.Configuration.StationName)
    End Sub

    ' OK is refused and the page of the bad value is shown; the e-mail page has no menu button,
    ' so its title is the fallback.
    <Theory>
    <InlineData("txtStationName", "", "tabGeneral", "General_selected")>
    <InlineData("txtMfrCode", "300", "tabTagData", "Tag Data_selected")>
    <InlineData("txtRG900Power", "abc", "tabRG900RFID", "RG900 RFID_selected")>
    <InlineData("txtFromAddress", "not-an-address", "tabEmailNotification", "not_resolved_selected")>
    Public Sub OkRefusesABadValueAndShowsItsPage(ByVal box As String, ByVal text As String, ByVal page As String, ByVal title As String)
        Open()
        ' The Database page is shown first, so the test sees OK jump to the page holding the bad
        ' value.
        _form.btnDatabase.PerformClick()
        ' Boxes are reached through their private fields, named "_" plus the control name. 300 is
        ' outside the Byte range of MfrCode; "abc" is not a number.
        GetField(Of TextBox)(_form, "_" & box).Text = text
        _form.btnOK.PerformClick()
        Assert.Equal(DialogResult.None, _form.DialogResult)
        Assert.Same(GetField(Of TabPage)(_form, "_" & page), _form.tbcOptions.SelectedTab)
        Assert.Equal(title, _form.lblOptionName.Text)
        ' A refused OK changes none of the settings.
        Assert.Equal({"Station-T7", "123", "17", ""}, {App.Configuration.StationName, CStr(App.Configuration.MfrCode), CStr(App.Configuration.ReaderPower), App.Configuration.FromAddress})
    End Sub

    <Theory>
    <InlineData("admin", "n3w", "n3w", True)>
    <InlineData("wrong", "n3w", "n3w", False)>
    <InlineData("admin", "n3w", "other", False)>
    Public Sub SetPasswordNeedsTheCurrentOneAndTwoMatchingNewOnes(ByVal current As String, ByVal new1 As String, ByVal new2 As String, ByVal changes As Boolean)
        Open()
        _form.btnSecurity.PerformClick()
        _form.txtCurrentPassword.Text = current
        _form.txtNewPassword1.Text = new1
        _form.txtNewPassword2.Text = new2
        ' Every message is closed at once. A successful change shows no message and a refusal
        ' shows one.
        Dim messages As List(Of String) = WithDialogs(Sub() _form.btnSetNewPassword.PerformClick(), Sub(f) f.Close())
        Dim expected As String = Security.EncryptStringMD5(If(changes, new1, Ui.Password))
        Assert.Equal(expected, App.Configuration.AdminPasswordHash)
        Assert.Equal(If(changes, 0, 1), messages.Count)
        ' Only a successful change is written to the settings file.
        If changes Then Assert.Equal(expected, ApplicationConfiguration.Load().AdminPasswordHash)
    End Sub

    ' A stopped server takes Mono's SqlClient ~14.5 s to give up on (it retries until the timeout),
    ' so the failure case uses a server that hangs up at once.
    <Theory>
    <InlineData("s3cret", False, "The connection to the database succeeded.|Success")>
    <InlineData("wrong", False, "Login failed")>
    <InlineData("s3cret", True, "|Database connection failed")>
    Public Sub DatabaseTestReportsTheOutcome(ByVal password As String, ByVal hangsUp As Boolean, ByVal expected As String)
        ' Port 0 lets each server take a free port. The rude listener accepts each connection and
        ' closes it at once, to test the failure path.
        Dim server As New SqlServerStandIn.TdsServer(0, "tagger", "s3cret")
        Dim rude As New TcpListener(IPAddress.Loopback, 0)
        server.Start()
        rude.Start()
        ' A background thread cannot keep the process alive. The loop ends through the exception
        ' that AcceptTcpClient throws once rude.Stop is called.
        Dim hangUp As New Thread(Sub()
                                     Try
                                         Do
                                             rude.AcceptTcpClient().Close()
                                         Loop
                                     Catch ex As Exception
                                     End Try
                                 End Sub) With {.IsBackground = True}
        hangUp.Start()
        Try
            Open()
            _form.btnDatabase.PerformClick()
            ' SqlClient reads "host,port" as a server on a given port.
            _form.txtHostSQLDataSource.Text = "127.0.0.1," & If(hangsUp, CType(rude.LocalEndpoint, IPEndPoint).Port, server.Port)
            _form.txtHostSQLPassword.Text = password
            Dim messages As List(Of String) = WithDialogs(Sub() _form.btnSQLTest.PerformClick(), Sub(f) f.Close())
            ' Exactly one message must appear, and it must contain the expected fragment.
            Assert.Contains(expected, Assert.Single(messages))
            Assert.True(_form.grpSQLLogin.Enabled)
        Finally
            server.Stop()
            rude.Stop()
            ' Clearing the pools keeps connections to the stopped servers from reaching later
            ' tests.
            SqlConnection.ClearAllPools()
        End Try
    End Sub

    <Fact>
    Public Sub TestReaderShowsWhetherTheReaderAnswersAndItsPort()
        ' The shared reader is disconnected first so the first check reads "not responding".
        ' InitPorts reconnects it before the second check.
        Reader.Disconnect()
        Open()
        _form.btnRG900RFID.PerformClick()
        _form.btnTestConnection.PerformClick()
        Assert.Equal("The reader is not responding.", _form.lblRG900Status.Text)
        Reader.InitPorts()
        _form.btnTestConnection.PerformClick()
        Assert.Equal("The reader is responding.", _form.lblRG900Status.Text)
        Assert.Contains(M5eControl.StandInSerialNumber, _form.lblRG900Info.Text)
    End Sub

    ' The failure case sends to the port of a server that has stopped.
    <Theory>
    <InlineData(True, "The test e-mail was sent.|Success")>
    <InlineData(False, "|Sending the test e-mail failed")>
    Public Sub SendTestEmailReportsTheOutcome(ByVal listening As Boolean, ByVal expected As String)
        ' Start picks a free port. Stopping the server before the send makes that port refuse and
        ' gives the failure case.
        Dim server As SimpleSmtpServer = SimpleSmtpServer.Start()
        If Not listening Then server.Stop()
        Try
            Open()
            _form.tbcOptions.SelectedTab = _form.tabEmailNotification
            ' The server is given as "host:port".
            _form.txtSMTPServerName.Text = "127.0.0.1:" & server.Configuration.Port
            _form.txtFromAddress.Text = "station@plant.example"
            _form.txtToAddress.Text = "office@plant.example"
            _form.txtSubject.Text = "Station test"
            Dim messages As List(Of String) = WithDialogs(Sub() _form.btnSendTestEmail.PerformClick(), Sub(f) f.Close())
            Assert.Contains(expected, Assert.Single(messages))
            If listening Then
                ' The server must have received exactly one mail, carrying the typed sender,
                ' recipient and subject.
                Dim mail As SmtpMessage = Assert.Single(server.ReceivedEmail)
                Assert.Equal({"station@plant.example", "office@plant.example", "Station test"},
                             {mail.FromAddress.ToString(), mail.ToAddresses.Single().ToString(), mail.Subject})
            End If
        Finally
            server.Stop()
        End Try
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ViewOnlyDisablesTheWholeDialog(ByVal viewOnly As Boolean)
        Open(viewOnly)
        ' Checks every top-level control: all are disabled when viewOnly is True and all are
        ' enabled when it is False.
        Assert.All(_form.Controls.Cast(Of Control)(), Sub(c) Assert.Equal(Not viewOnly, c.Enabled))
    End Sub
End Class
