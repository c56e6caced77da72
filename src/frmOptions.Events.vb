' Sets up and handles the options dialog. On load it applies one enabled state to every top-level
' control, opens the General tab and lists attached FT232H devices by serial number. It then fills
' the process code and filter value lists from their enums, skipping any value named "-", creates
' the validator and finally loads the saved settings. The buttons change the admin password, test
' the SQL, reader and mail settings, and close the dialog, saving only on a valid OK. Option
' Compare Text makes the = comparisons of strings here ignore case.
Option Compare Text
Option Strict On
Imports RenleTro
Imports RenleTro.CabineTRACK.CALVENEX
Imports RenleTro.RFID
Imports RenleTro.CabineTRACK
Imports RenleTro.Windows.Forms

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form


    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' Only the form's direct children are walked; controls inside containers take part through
        ' their parent's Enabled state.
        For Each ctl As Control In Controls
            ctl.Enabled = _enabledFlag
        Next
        _activeTabPage = Nothing
        HighlightTabButton(btnGeneral)
        ShowTabForButton(btnGeneral)

        cboRG900SerialNumber.Items.Clear()

        Dim devices As List(Of FTDI.FTDI.DeviceInfo)
        Dim status As FTDI.FTDI.StatusCode

        devices = Nothing
        ' This starting value is overwritten by ListDevices before anything reads it.
        status = FTDI.FTDI.StatusCode.StBufferTooSmall
        If ListDevices(devices, status) Then
            For Each devinfo As FTDI.FTDI.DeviceInfo In devices
                If devinfo.ID = FTDI.FTDI.DeviceType.Ft232H Then
                    ' Items.Add returns the new item's index, so each FT232H found becomes the
                    ' selection and the last one listed stays selected.
                    cboRG900SerialNumber.SelectedIndex = cboRG900SerialNumber.Items.Add(devinfo.SerialNumber)
                End If
            Next
        End If

        cboProcessCode.Items.Clear()
        ' Maps each list index to its enum value, because skipping "-" stops indexes from matching
        ' enum values; e.g. if the second enum value is "-", the third value gets index 1.
        mProcCodes = New SortedList(Of Int32, ProcessCodes)
        For Each code As ProcessCodes In [Enum].GetValues(GetType(ProcessCodes))

            If Not code.ToString().Equals("-") Then
                mProcCodes.Add(cboProcessCode.Items.Add(code), code)
            End If
        Next

        cboFilterValue.Items.Clear()
        For Each code As FilterValues In [Enum].GetValues(GetType(FilterValues))

            If Not code.ToString().Equals("-") Then
                cboFilterValue.Items.Add(code)
            End If
        Next

        ' A new validator and handler are set up on every load.
        _validator = New FormValidator()
        AddHandler _validator.MovingFocusToControl, AddressOf validator_MovingFocusToControl

        ' Runs last, after all three lists have been filled.
        LoadSettings()
    End Sub

    Private Sub OnSetNewPasswordClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetNewPassword.Click
        ' Hashes the typed current password and compares it with the stored hash; the new hash is
        ' written and saved only when that matches and both new entries agree.
        If Security.EncryptStringMD5(txtCurrentPassword.Text) = App.Configuration.AdminPasswordHash Then
            If txtNewPassword1.Text = txtNewPassword2.Text Then
                App.Configuration.AdminPasswordHash = Security.EncryptStringMD5(txtNewPassword1.Text)
                App.Configuration.Write()
                ' The three password boxes are emptied only after a successful change.
                txtCurrentPassword.Text = Nothing
                txtNewPassword1.Text = Nothing
                txtNewPassword2.Text = Nothing
                Return
            End If
            ' Reached when the two new password entries differ.
            MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' Reached when the current password's hash does not match.
        MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub OnSqlTestClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQLTest.Click
        ' The group stays disabled while TestConnection runs, so its fields cannot change
        ' mid-test.
        grpSQLLogin.Enabled = False
        TestConnection(BuildConnectionString())
        grpSQLLogin.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows what the main window's reader reports; its settings are applied by the main window
    ''' when the dialog closes.
    ''' </summary>
    Private Sub OnReaderTestClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestConnection.Click
        lblRG900Status.Text = If(mReaderCtrl.IsResponding, "The reader is responding.", "The reader is not responding.")
        lblRG900Info.Text = String.Concat("Port: ", mReaderCtrl.PortName, "   Power: ", mReaderCtrl.Power.ToString(), " dBm")
    End Sub

    ''' <summary>
    ''' Sends one test message through the SMTP server typed as "host" or "host:port" (port 25
    ''' when none is given).
    ''' </summary>
    Private Sub OnSendTestEmailClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendTestEmail.Click
        ' "mail.local:587" gives host "mail.local" and port 587; a non-numeric port makes CInt
        ' throw, and the Catch below reports it.
        Dim server As String() = txtSMTPServerName.Text.Split(":"c)
        Try
            Using client As New Net.Mail.SmtpClient(server(0))
                If server.Length > 1 Then client.Port = CInt(server(1))
                ' Sends with an empty body; only the addresses and subject are taken from the
                ' form.
                client.Send(txtFromAddress.Text, txtToAddress.Text, txtSubject.Text, String.Empty)
            End Using
            MessageBox.Show(My.Resources.ResourceManager.GetString("TestEmailSentMsg"), My.Resources.ResourceManager.GetString("SuccessCaption"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch _exc As Exception
            ' GetBaseException shows the innermost cause rather than a wrapping exception.
            MessageBox.Show(_exc.GetBaseException().Message, My.Resources.ResourceManager.GetString("EmailFailCaption"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnOkClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The dialog stays open, with nothing saved, unless all values are valid.
        If AllValuesValid() Then
            SaveSettings()
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Every rule of the validator passes and the process code and filter value lists have a
    ''' selection, which SaveSettings needs.
    ''' </summary>
    Private Function AllValuesValid() As Boolean
        ' AndAlso stops at the first failure, so the list selections are checked only after the
        ' validator passes.
        Return _validator.IsFormValid(Me) AndAlso cboProcessCode.SelectedIndex >= 0 AndAlso cboFilterValue.SelectedIndex >= 0
    End Function

    ''' <summary>
    ''' Lists the attached FTDI devices; True when the list could be read.
    ''' </summary>
    Private Function ListDevices(ByRef devices As List(Of FTDI.FTDI.DeviceInfo), ByRef status As FTDI.FTDI.StatusCode) As Boolean
        ' A new FTDI instance is made for each call, and its status code is passed back through
        ' status.
        status = New FTDI.FTDI().GetDeviceList(devices)
        Return status = FTDI.FTDI.StatusCode.StOk
    End Function
End Class
