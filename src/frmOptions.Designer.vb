Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblOptionName As System.Windows.Forms.Label
    Friend WithEvents lblSeparator As System.Windows.Forms.Label
    Friend WithEvents tabEmailNotification As System.Windows.Forms.TabPage
    Friend WithEvents chkEnableEmailNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents lblSMTPServerName As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServerName As System.Windows.Forms.TextBox
    Friend WithEvents txtFromAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtToAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblFromAdrs As System.Windows.Forms.Label
    Friend WithEvents lblToAddress As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents btnSendTestEmail As System.Windows.Forms.Button
    Friend WithEvents tabRG900RFID As System.Windows.Forms.TabPage
    Friend WithEvents lblRG900SerialNumber As System.Windows.Forms.Label
    Friend WithEvents cboRG900SerialNumber As System.Windows.Forms.ComboBox
    Friend WithEvents lblRG900Power As System.Windows.Forms.Label
    Friend WithEvents txtRG900Power As System.Windows.Forms.TextBox
    Friend WithEvents lblRG900PowerUoM As System.Windows.Forms.Label
    Friend WithEvents btnTestConnection As System.Windows.Forms.Button
    Friend WithEvents lblRG900Status As System.Windows.Forms.Label
    Friend WithEvents lblRG900Info As System.Windows.Forms.Label
    Friend WithEvents tabShifts As System.Windows.Forms.TabPage
    Friend WithEvents lblShift1StartTime As System.Windows.Forms.Label
    Friend WithEvents dtpShift1StartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblShift2StartTime As System.Windows.Forms.Label
    Friend WithEvents dtpShift2StartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblShift3StartTime As System.Windows.Forms.Label
    Friend WithEvents dtpShift3StartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents tabTagData As System.Windows.Forms.TabPage
    Friend WithEvents txtStationId As System.Windows.Forms.TextBox
    Friend WithEvents txtPlantCode As System.Windows.Forms.TextBox
    Friend WithEvents txtMfrCode As System.Windows.Forms.TextBox
    Friend WithEvents lblStationId As System.Windows.Forms.Label
    Friend WithEvents lblPlantCode As System.Windows.Forms.Label
    Friend WithEvents lblMfrCode As System.Windows.Forms.Label
    Friend WithEvents cboFilterValue As System.Windows.Forms.ComboBox
    Friend WithEvents lblFilterValue As System.Windows.Forms.Label
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents lblHostIPAdrs As System.Windows.Forms.Label
    Friend WithEvents txtHostIPAdrs As System.Windows.Forms.TextBox
    Friend WithEvents txtStationName As System.Windows.Forms.TextBox
    Friend WithEvents lblStationName As System.Windows.Forms.Label
    Friend WithEvents tbcOptions As System.Windows.Forms.TabControl
    Friend WithEvents tabDatabase As System.Windows.Forms.TabPage
    Friend WithEvents tabSecurity As System.Windows.Forms.TabPage
    Friend WithEvents grpChangePassword As System.Windows.Forms.GroupBox
    Friend WithEvents lblCurrentPassword As System.Windows.Forms.Label
    Friend WithEvents btnSetNewPassword As System.Windows.Forms.Button
    Friend WithEvents txtNewPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPassword2 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPassword1 As System.Windows.Forms.Label
    Friend WithEvents txtCurrentPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tlpMenu As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDatabase As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblOptionName = New System.Windows.Forms.Label()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.tlpMenu = New System.Windows.Forms.TableLayoutPanel()
        Me.tbcOptions = New System.Windows.Forms.TabControl()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnGeneral = New System.Windows.Forms.Button()
        Me.btnDatabase = New System.Windows.Forms.Button()
        Me.btnSecurity = New System.Windows.Forms.Button()
        Me.btnRG900RFID = New System.Windows.Forms.Button()
        Me.btnShifts = New System.Windows.Forms.Button()
        Me.btnTagData = New System.Windows.Forms.Button()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.tabDatabase = New System.Windows.Forms.TabPage()
        Me.tabSecurity = New System.Windows.Forms.TabPage()
        Me.tabRG900RFID = New System.Windows.Forms.TabPage()
        Me.tabShifts = New System.Windows.Forms.TabPage()
        Me.tabTagData = New System.Windows.Forms.TabPage()
        Me.tabEmailNotification = New System.Windows.Forms.TabPage()
        Me.lblStationName = New System.Windows.Forms.Label()
        Me.txtStationName = New System.Windows.Forms.TextBox()
        Me.lblHostIPAdrs = New System.Windows.Forms.Label()
        Me.txtHostIPAdrs = New System.Windows.Forms.TextBox()
        Me.chkUseSimpleItemNumValidation = New System.Windows.Forms.CheckBox()
        Me.grpSQLLogin = New System.Windows.Forms.GroupBox()
        Me.lblHostSQLDataSource = New System.Windows.Forms.Label()
        Me.txtHostSQLDataSource = New System.Windows.Forms.TextBox()
        Me.lblHostSqlInitialCatalog = New System.Windows.Forms.Label()
        Me.txtHostSqlInitialCatalog = New System.Windows.Forms.TextBox()
        Me.cbHostUseSQLLogin = New System.Windows.Forms.CheckBox()
        Me.pnlHostSQLLogin = New System.Windows.Forms.Panel()
        Me.lblHostSQLUser = New System.Windows.Forms.Label()
        Me.txtHostSQLUser = New System.Windows.Forms.TextBox()
        Me.lblHostSQLPassword = New System.Windows.Forms.Label()
        Me.txtHostSQLPassword = New System.Windows.Forms.TextBox()
        Me.btnSQLTest = New System.Windows.Forms.Button()
        Me.grpChangePassword = New System.Windows.Forms.GroupBox()
        Me.lblCurrentPassword = New System.Windows.Forms.Label()
        Me.txtCurrentPassword = New System.Windows.Forms.TextBox()
        Me.lblNewPassword1 = New System.Windows.Forms.Label()
        Me.txtNewPassword1 = New System.Windows.Forms.TextBox()
        Me.lblNewPassword2 = New System.Windows.Forms.Label()
        Me.txtNewPassword2 = New System.Windows.Forms.TextBox()
        Me.btnSetNewPassword = New System.Windows.Forms.Button()
        Me.lblRG900SerialNumber = New System.Windows.Forms.Label()
        Me.cboRG900SerialNumber = New System.Windows.Forms.ComboBox()
        Me.lblRG900Power = New System.Windows.Forms.Label()
        Me.txtRG900Power = New System.Windows.Forms.TextBox()
        Me.lblRG900PowerUoM = New System.Windows.Forms.Label()
        Me.btnTestConnection = New System.Windows.Forms.Button()
        Me.lblRG900Status = New System.Windows.Forms.Label()
        Me.lblRG900Info = New System.Windows.Forms.Label()
        Me.lblShift1StartTime = New System.Windows.Forms.Label()
        Me.dtpShift1StartTime = New System.Windows.Forms.DateTimePicker()
        Me.lblShift2StartTime = New System.Windows.Forms.Label()
        Me.dtpShift2StartTime = New System.Windows.Forms.DateTimePicker()
        Me.lblShift3StartTime = New System.Windows.Forms.Label()
        Me.dtpShift3StartTime = New System.Windows.Forms.DateTimePicker()
        Me.lblMfrCode = New System.Windows.Forms.Label()
        Me.txtMfrCode = New System.Windows.Forms.TextBox()
        Me.lblPlantCode = New System.Windows.Forms.Label()
        Me.txtPlantCode = New System.Windows.Forms.TextBox()
        Me.lblStationId = New System.Windows.Forms.Label()
        Me.txtStationId = New System.Windows.Forms.TextBox()
        Me.lblFilterValue = New System.Windows.Forms.Label()
        Me.cboFilterValue = New System.Windows.Forms.ComboBox()
        Me.lblProcessCode = New System.Windows.Forms.Label()
        Me.cboProcessCode = New System.Windows.Forms.ComboBox()
        Me.chkEnableEmailNotifications = New System.Windows.Forms.CheckBox()
        Me.lblSMTPServerName = New System.Windows.Forms.Label()
        Me.txtSMTPServerName = New System.Windows.Forms.TextBox()
        Me.lblFromAdrs = New System.Windows.Forms.Label()
        Me.txtFromAddress = New System.Windows.Forms.TextBox()
        Me.lblToAddress = New System.Windows.Forms.Label()
        Me.txtToAddress = New System.Windows.Forms.TextBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.btnSendTestEmail = New System.Windows.Forms.Button()
        Me.tlpMenu.SuspendLayout()
        Me.tbcOptions.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabDatabase.SuspendLayout()
        Me.tabSecurity.SuspendLayout()
        Me.tabRG900RFID.SuspendLayout()
        Me.tabShifts.SuspendLayout()
        Me.tabTagData.SuspendLayout()
        Me.tabEmailNotification.SuspendLayout()
        Me.grpSQLLogin.SuspendLayout()
        Me.pnlHostSQLLogin.SuspendLayout()
        Me.grpChangePassword.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOptionName
        '
        Me.lblOptionName.Location = New System.Drawing.Point(150, 8)
        Me.lblOptionName.Name = "lblOptionName"
        Me.lblOptionName.Size = New System.Drawing.Size(440, 24)
        Me.lblOptionName.Text = "General"
        Me.lblOptionName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lblSeparator
        '
        Me.lblSeparator.Location = New System.Drawing.Point(8, 36)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(584, 2)
        Me.lblSeparator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'tlpMenu
        '
        Me.tlpMenu.Controls.Add(Me.btnGeneral)
        Me.tlpMenu.Controls.Add(Me.btnDatabase)
        Me.tlpMenu.Controls.Add(Me.btnSecurity)
        Me.tlpMenu.Controls.Add(Me.btnRG900RFID)
        Me.tlpMenu.Controls.Add(Me.btnShifts)
        Me.tlpMenu.Controls.Add(Me.btnTagData)
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpMenu.Location = New System.Drawing.Point(8, 44)
        Me.tlpMenu.Name = "tlpMenu"
        Me.tlpMenu.Size = New System.Drawing.Size(130, 240)
        Me.tlpMenu.ColumnCount = 1
        Me.tlpMenu.RowCount = 6
        '
        'tbcOptions
        '
        Me.tbcOptions.Controls.Add(Me.tabGeneral)
        Me.tbcOptions.Controls.Add(Me.tabDatabase)
        Me.tbcOptions.Controls.Add(Me.tabSecurity)
        Me.tbcOptions.Controls.Add(Me.tabRG900RFID)
        Me.tbcOptions.Controls.Add(Me.tabShifts)
        Me.tbcOptions.Controls.Add(Me.tabTagData)
        Me.tbcOptions.Controls.Add(Me.tabEmailNotification)
        Me.tbcOptions.Location = New System.Drawing.Point(146, 44)
        Me.tbcOptions.Name = "tbcOptions"
        Me.tbcOptions.Size = New System.Drawing.Size(446, 330)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(436, 384)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 26)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(517, 384)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 26)
        Me.btnCancel.Text = "Cancel"
        '
        'btnGeneral
        '
        Me.btnGeneral.Name = "btnGeneral"
        Me.btnGeneral.Text = "General"
        Me.btnGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'btnDatabase
        '
        Me.btnDatabase.Name = "btnDatabase"
        Me.btnDatabase.Text = "Database"
        Me.btnDatabase.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'btnSecurity
        '
        Me.btnSecurity.Name = "btnSecurity"
        Me.btnSecurity.Text = "Security"
        Me.btnSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'btnRG900RFID
        '
        Me.btnRG900RFID.Name = "btnRG900RFID"
        Me.btnRG900RFID.Text = "RG900 RFID"
        Me.btnRG900RFID.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'btnShifts
        '
        Me.btnShifts.Name = "btnShifts"
        Me.btnShifts.Text = "Shifts"
        Me.btnShifts.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'btnTagData
        '
        Me.btnTagData.Name = "btnTagData"
        Me.btnTagData.Text = "Tag Data"
        Me.btnTagData.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.lblStationName)
        Me.tabGeneral.Controls.Add(Me.txtStationName)
        Me.tabGeneral.Controls.Add(Me.lblHostIPAdrs)
        Me.tabGeneral.Controls.Add(Me.txtHostIPAdrs)
        Me.tabGeneral.Controls.Add(Me.chkUseSimpleItemNumValidation)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabDatabase
        '
        Me.tabDatabase.Controls.Add(Me.grpSQLLogin)
        Me.tabDatabase.Name = "tabDatabase"
        Me.tabDatabase.Text = "Database"
        Me.tabDatabase.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabSecurity
        '
        Me.tabSecurity.Controls.Add(Me.grpChangePassword)
        Me.tabSecurity.Name = "tabSecurity"
        Me.tabSecurity.Text = "Security"
        Me.tabSecurity.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabRG900RFID
        '
        Me.tabRG900RFID.Controls.Add(Me.lblRG900SerialNumber)
        Me.tabRG900RFID.Controls.Add(Me.cboRG900SerialNumber)
        Me.tabRG900RFID.Controls.Add(Me.lblRG900Power)
        Me.tabRG900RFID.Controls.Add(Me.txtRG900Power)
        Me.tabRG900RFID.Controls.Add(Me.lblRG900PowerUoM)
        Me.tabRG900RFID.Controls.Add(Me.btnTestConnection)
        Me.tabRG900RFID.Controls.Add(Me.lblRG900Status)
        Me.tabRG900RFID.Controls.Add(Me.lblRG900Info)
        Me.tabRG900RFID.Name = "tabRG900RFID"
        Me.tabRG900RFID.Text = "RG900 RFID"
        Me.tabRG900RFID.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabShifts
        '
        Me.tabShifts.Controls.Add(Me.lblShift1StartTime)
        Me.tabShifts.Controls.Add(Me.dtpShift1StartTime)
        Me.tabShifts.Controls.Add(Me.lblShift2StartTime)
        Me.tabShifts.Controls.Add(Me.dtpShift2StartTime)
        Me.tabShifts.Controls.Add(Me.lblShift3StartTime)
        Me.tabShifts.Controls.Add(Me.dtpShift3StartTime)
        Me.tabShifts.Name = "tabShifts"
        Me.tabShifts.Text = "Shifts"
        Me.tabShifts.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabTagData
        '
        Me.tabTagData.Controls.Add(Me.lblMfrCode)
        Me.tabTagData.Controls.Add(Me.txtMfrCode)
        Me.tabTagData.Controls.Add(Me.lblPlantCode)
        Me.tabTagData.Controls.Add(Me.txtPlantCode)
        Me.tabTagData.Controls.Add(Me.lblStationId)
        Me.tabTagData.Controls.Add(Me.txtStationId)
        Me.tabTagData.Controls.Add(Me.lblFilterValue)
        Me.tabTagData.Controls.Add(Me.cboFilterValue)
        Me.tabTagData.Controls.Add(Me.lblProcessCode)
        Me.tabTagData.Controls.Add(Me.cboProcessCode)
        Me.tabTagData.Name = "tabTagData"
        Me.tabTagData.Text = "Tag Data"
        Me.tabTagData.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabEmailNotification
        '
        Me.tabEmailNotification.Controls.Add(Me.chkEnableEmailNotifications)
        Me.tabEmailNotification.Controls.Add(Me.lblSMTPServerName)
        Me.tabEmailNotification.Controls.Add(Me.txtSMTPServerName)
        Me.tabEmailNotification.Controls.Add(Me.lblFromAdrs)
        Me.tabEmailNotification.Controls.Add(Me.txtFromAddress)
        Me.tabEmailNotification.Controls.Add(Me.lblToAddress)
        Me.tabEmailNotification.Controls.Add(Me.txtToAddress)
        Me.tabEmailNotification.Controls.Add(Me.lblSubject)
        Me.tabEmailNotification.Controls.Add(Me.txtSubject)
        Me.tabEmailNotification.Controls.Add(Me.btnSendTestEmail)
        Me.tabEmailNotification.Name = "tabEmailNotification"
        Me.tabEmailNotification.Text = "E-mail"
        Me.tabEmailNotification.Padding = New System.Windows.Forms.Padding(3)
        '
        'lblStationName
        '
        Me.lblStationName.Location = New System.Drawing.Point(12, 18)
        Me.lblStationName.Name = "lblStationName"
        Me.lblStationName.Text = "Station name:"
        Me.lblStationName.AutoSize = True
        '
        'txtStationName
        '
        Me.txtStationName.Location = New System.Drawing.Point(150, 15)
        Me.txtStationName.Name = "txtStationName"
        Me.txtStationName.Size = New System.Drawing.Size(200, 20)
        '
        'lblHostIPAdrs
        '
        Me.lblHostIPAdrs.Location = New System.Drawing.Point(12, 48)
        Me.lblHostIPAdrs.Name = "lblHostIPAdrs"
        Me.lblHostIPAdrs.Text = "Host IP address:"
        Me.lblHostIPAdrs.AutoSize = True
        '
        'txtHostIPAdrs
        '
        Me.txtHostIPAdrs.Location = New System.Drawing.Point(150, 45)
        Me.txtHostIPAdrs.Name = "txtHostIPAdrs"
        Me.txtHostIPAdrs.Size = New System.Drawing.Size(200, 20)
        '
        'chkUseSimpleItemNumValidation
        '
        Me.chkUseSimpleItemNumValidation.Location = New System.Drawing.Point(15, 80)
        Me.chkUseSimpleItemNumValidation.Name = "chkUseSimpleItemNumValidation"
        Me.chkUseSimpleItemNumValidation.Text = "Offline: accept item numbers without host look-up"
        Me.chkUseSimpleItemNumValidation.AutoSize = True
        '
        'grpSQLLogin
        '
        Me.grpSQLLogin.Controls.Add(Me.lblHostSQLDataSource)
        Me.grpSQLLogin.Controls.Add(Me.txtHostSQLDataSource)
        Me.grpSQLLogin.Controls.Add(Me.lblHostSqlInitialCatalog)
        Me.grpSQLLogin.Controls.Add(Me.txtHostSqlInitialCatalog)
        Me.grpSQLLogin.Controls.Add(Me.cbHostUseSQLLogin)
        Me.grpSQLLogin.Controls.Add(Me.pnlHostSQLLogin)
        Me.grpSQLLogin.Controls.Add(Me.btnSQLTest)
        Me.grpSQLLogin.Location = New System.Drawing.Point(8, 8)
        Me.grpSQLLogin.Name = "grpSQLLogin"
        Me.grpSQLLogin.Size = New System.Drawing.Size(420, 250)
        Me.grpSQLLogin.Text = "Host database"
        '
        'lblHostSQLDataSource
        '
        Me.lblHostSQLDataSource.Location = New System.Drawing.Point(12, 28)
        Me.lblHostSQLDataSource.Name = "lblHostSQLDataSource"
        Me.lblHostSQLDataSource.Text = "Server:"
        Me.lblHostSQLDataSource.AutoSize = True
        '
        'txtHostSQLDataSource
        '
        Me.txtHostSQLDataSource.Location = New System.Drawing.Point(150, 25)
        Me.txtHostSQLDataSource.Name = "txtHostSQLDataSource"
        Me.txtHostSQLDataSource.Size = New System.Drawing.Size(200, 20)
        '
        'lblHostSqlInitialCatalog
        '
        Me.lblHostSqlInitialCatalog.Location = New System.Drawing.Point(12, 58)
        Me.lblHostSqlInitialCatalog.Name = "lblHostSqlInitialCatalog"
        Me.lblHostSqlInitialCatalog.Text = "Database:"
        Me.lblHostSqlInitialCatalog.AutoSize = True
        '
        'txtHostSqlInitialCatalog
        '
        Me.txtHostSqlInitialCatalog.Location = New System.Drawing.Point(150, 55)
        Me.txtHostSqlInitialCatalog.Name = "txtHostSqlInitialCatalog"
        Me.txtHostSqlInitialCatalog.Size = New System.Drawing.Size(200, 20)
        '
        'cbHostUseSQLLogin
        '
        Me.cbHostUseSQLLogin.Location = New System.Drawing.Point(15, 88)
        Me.cbHostUseSQLLogin.Name = "cbHostUseSQLLogin"
        Me.cbHostUseSQLLogin.Text = "Use SQL Server login"
        Me.cbHostUseSQLLogin.AutoSize = True
        '
        'pnlHostSQLLogin
        '
        Me.pnlHostSQLLogin.Controls.Add(Me.lblHostSQLUser)
        Me.pnlHostSQLLogin.Controls.Add(Me.txtHostSQLUser)
        Me.pnlHostSQLLogin.Controls.Add(Me.lblHostSQLPassword)
        Me.pnlHostSQLLogin.Controls.Add(Me.txtHostSQLPassword)
        Me.pnlHostSQLLogin.Location = New System.Drawing.Point(6, 112)
        Me.pnlHostSQLLogin.Name = "pnlHostSQLLogin"
        Me.pnlHostSQLLogin.Size = New System.Drawing.Size(400, 64)
        Me.pnlHostSQLLogin.Enabled = False
        '
        'lblHostSQLUser
        '
        Me.lblHostSQLUser.Location = New System.Drawing.Point(6, 9)
        Me.lblHostSQLUser.Name = "lblHostSQLUser"
        Me.lblHostSQLUser.Text = "User:"
        Me.lblHostSQLUser.AutoSize = True
        '
        'txtHostSQLUser
        '
        Me.txtHostSQLUser.Location = New System.Drawing.Point(144, 6)
        Me.txtHostSQLUser.Name = "txtHostSQLUser"
        Me.txtHostSQLUser.Size = New System.Drawing.Size(200, 20)
        '
        'lblHostSQLPassword
        '
        Me.lblHostSQLPassword.Location = New System.Drawing.Point(6, 39)
        Me.lblHostSQLPassword.Name = "lblHostSQLPassword"
        Me.lblHostSQLPassword.Text = "Password:"
        Me.lblHostSQLPassword.AutoSize = True
        '
        'txtHostSQLPassword
        '
        Me.txtHostSQLPassword.Location = New System.Drawing.Point(144, 36)
        Me.txtHostSQLPassword.Name = "txtHostSQLPassword"
        Me.txtHostSQLPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtHostSQLPassword.UseSystemPasswordChar = True
        '
        'btnSQLTest
        '
        Me.btnSQLTest.Location = New System.Drawing.Point(150, 190)
        Me.btnSQLTest.Name = "btnSQLTest"
        Me.btnSQLTest.Size = New System.Drawing.Size(120, 26)
        Me.btnSQLTest.Text = "Test connection"
        '
        'grpChangePassword
        '
        Me.grpChangePassword.Controls.Add(Me.lblCurrentPassword)
        Me.grpChangePassword.Controls.Add(Me.txtCurrentPassword)
        Me.grpChangePassword.Controls.Add(Me.lblNewPassword1)
        Me.grpChangePassword.Controls.Add(Me.txtNewPassword1)
        Me.grpChangePassword.Controls.Add(Me.lblNewPassword2)
        Me.grpChangePassword.Controls.Add(Me.txtNewPassword2)
        Me.grpChangePassword.Controls.Add(Me.btnSetNewPassword)
        Me.grpChangePassword.Location = New System.Drawing.Point(8, 8)
        Me.grpChangePassword.Name = "grpChangePassword"
        Me.grpChangePassword.Size = New System.Drawing.Size(420, 170)
        Me.grpChangePassword.Text = "Change password"
        '
        'lblCurrentPassword
        '
        Me.lblCurrentPassword.Location = New System.Drawing.Point(12, 28)
        Me.lblCurrentPassword.Name = "lblCurrentPassword"
        Me.lblCurrentPassword.Text = "Current password:"
        Me.lblCurrentPassword.AutoSize = True
        '
        'txtCurrentPassword
        '
        Me.txtCurrentPassword.Location = New System.Drawing.Point(150, 25)
        Me.txtCurrentPassword.Name = "txtCurrentPassword"
        Me.txtCurrentPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtCurrentPassword.UseSystemPasswordChar = True
        '
        'lblNewPassword1
        '
        Me.lblNewPassword1.Location = New System.Drawing.Point(12, 58)
        Me.lblNewPassword1.Name = "lblNewPassword1"
        Me.lblNewPassword1.Text = "New password:"
        Me.lblNewPassword1.AutoSize = True
        '
        'txtNewPassword1
        '
        Me.txtNewPassword1.Location = New System.Drawing.Point(150, 55)
        Me.txtNewPassword1.Name = "txtNewPassword1"
        Me.txtNewPassword1.Size = New System.Drawing.Size(200, 20)
        Me.txtNewPassword1.UseSystemPasswordChar = True
        '
        'lblNewPassword2
        '
        Me.lblNewPassword2.Location = New System.Drawing.Point(12, 88)
        Me.lblNewPassword2.Name = "lblNewPassword2"
        Me.lblNewPassword2.Text = "Repeat new password:"
        Me.lblNewPassword2.AutoSize = True
        '
        'txtNewPassword2
        '
        Me.txtNewPassword2.Location = New System.Drawing.Point(150, 85)
        Me.txtNewPassword2.Name = "txtNewPassword2"
        Me.txtNewPassword2.Size = New System.Drawing.Size(200, 20)
        Me.txtNewPassword2.UseSystemPasswordChar = True
        '
        'btnSetNewPassword
        '
        Me.btnSetNewPassword.Location = New System.Drawing.Point(150, 120)
        Me.btnSetNewPassword.Name = "btnSetNewPassword"
        Me.btnSetNewPassword.Size = New System.Drawing.Size(120, 26)
        Me.btnSetNewPassword.Text = "Set password"
        '
        'lblRG900SerialNumber
        '
        Me.lblRG900SerialNumber.Location = New System.Drawing.Point(12, 18)
        Me.lblRG900SerialNumber.Name = "lblRG900SerialNumber"
        Me.lblRG900SerialNumber.Text = "Reader serial number:"
        Me.lblRG900SerialNumber.AutoSize = True
        '
        'cboRG900SerialNumber
        '
        Me.cboRG900SerialNumber.Location = New System.Drawing.Point(150, 15)
        Me.cboRG900SerialNumber.Name = "cboRG900SerialNumber"
        Me.cboRG900SerialNumber.Size = New System.Drawing.Size(200, 21)
        Me.cboRG900SerialNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblRG900Power
        '
        Me.lblRG900Power.Location = New System.Drawing.Point(12, 48)
        Me.lblRG900Power.Name = "lblRG900Power"
        Me.lblRG900Power.Text = "Power:"
        Me.lblRG900Power.AutoSize = True
        '
        'txtRG900Power
        '
        Me.txtRG900Power.Location = New System.Drawing.Point(150, 45)
        Me.txtRG900Power.Name = "txtRG900Power"
        Me.txtRG900Power.Size = New System.Drawing.Size(60, 20)
        '
        'lblRG900PowerUoM
        '
        Me.lblRG900PowerUoM.Location = New System.Drawing.Point(215, 48)
        Me.lblRG900PowerUoM.Name = "lblRG900PowerUoM"
        Me.lblRG900PowerUoM.Text = "dBm"
        Me.lblRG900PowerUoM.AutoSize = True
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Location = New System.Drawing.Point(150, 80)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.Size = New System.Drawing.Size(120, 26)
        Me.btnTestConnection.Text = "Test reader"
        '
        'lblRG900Status
        '
        Me.lblRG900Status.Location = New System.Drawing.Point(12, 120)
        Me.lblRG900Status.Name = "lblRG900Status"
        Me.lblRG900Status.Text = ""
        Me.lblRG900Status.AutoSize = True
        '
        'lblRG900Info
        '
        Me.lblRG900Info.Location = New System.Drawing.Point(12, 140)
        Me.lblRG900Info.Name = "lblRG900Info"
        Me.lblRG900Info.Text = ""
        Me.lblRG900Info.AutoSize = True
        '
        'lblShift1StartTime
        '
        Me.lblShift1StartTime.Location = New System.Drawing.Point(12, 18)
        Me.lblShift1StartTime.Name = "lblShift1StartTime"
        Me.lblShift1StartTime.Text = "Shift 1 starts at:"
        Me.lblShift1StartTime.AutoSize = True
        '
        'dtpShift1StartTime
        '
        Me.dtpShift1StartTime.Location = New System.Drawing.Point(150, 15)
        Me.dtpShift1StartTime.Name = "dtpShift1StartTime"
        Me.dtpShift1StartTime.Size = New System.Drawing.Size(100, 20)
        Me.dtpShift1StartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpShift1StartTime.ShowUpDown = True
        '
        'lblShift2StartTime
        '
        Me.lblShift2StartTime.Location = New System.Drawing.Point(12, 48)
        Me.lblShift2StartTime.Name = "lblShift2StartTime"
        Me.lblShift2StartTime.Text = "Shift 2 starts at:"
        Me.lblShift2StartTime.AutoSize = True
        '
        'dtpShift2StartTime
        '
        Me.dtpShift2StartTime.Location = New System.Drawing.Point(150, 45)
        Me.dtpShift2StartTime.Name = "dtpShift2StartTime"
        Me.dtpShift2StartTime.Size = New System.Drawing.Size(100, 20)
        Me.dtpShift2StartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpShift2StartTime.ShowUpDown = True
        '
        'lblShift3StartTime
        '
        Me.lblShift3StartTime.Location = New System.Drawing.Point(12, 78)
        Me.lblShift3StartTime.Name = "lblShift3StartTime"
        Me.lblShift3StartTime.Text = "Shift 3 starts at:"
        Me.lblShift3StartTime.AutoSize = True
        '
        'dtpShift3StartTime
        '
        Me.dtpShift3StartTime.Location = New System.Drawing.Point(150, 75)
        Me.dtpShift3StartTime.Name = "dtpShift3StartTime"
        Me.dtpShift3StartTime.Size = New System.Drawing.Size(100, 20)
        Me.dtpShift3StartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpShift3StartTime.ShowUpDown = True
        '
        'lblMfrCode
        '
        Me.lblMfrCode.Location = New System.Drawing.Point(12, 18)
        Me.lblMfrCode.Name = "lblMfrCode"
        Me.lblMfrCode.Text = "Manufacturer code:"
        Me.lblMfrCode.AutoSize = True
        '
        'txtMfrCode
        '
        Me.txtMfrCode.Location = New System.Drawing.Point(150, 15)
        Me.txtMfrCode.Name = "txtMfrCode"
        Me.txtMfrCode.Size = New System.Drawing.Size(60, 20)
        '
        'lblPlantCode
        '
        Me.lblPlantCode.Location = New System.Drawing.Point(12, 48)
        Me.lblPlantCode.Name = "lblPlantCode"
        Me.lblPlantCode.Text = "Plant code:"
        Me.lblPlantCode.AutoSize = True
        '
        'txtPlantCode
        '
        Me.txtPlantCode.Location = New System.Drawing.Point(150, 45)
        Me.txtPlantCode.Name = "txtPlantCode"
        Me.txtPlantCode.Size = New System.Drawing.Size(60, 20)
        '
        'lblStationId
        '
        Me.lblStationId.Location = New System.Drawing.Point(12, 78)
        Me.lblStationId.Name = "lblStationId"
        Me.lblStationId.Text = "Station id:"
        Me.lblStationId.AutoSize = True
        '
        'txtStationId
        '
        Me.txtStationId.Location = New System.Drawing.Point(150, 75)
        Me.txtStationId.Name = "txtStationId"
        Me.txtStationId.Size = New System.Drawing.Size(60, 20)
        '
        'lblFilterValue
        '
        Me.lblFilterValue.Location = New System.Drawing.Point(12, 108)
        Me.lblFilterValue.Name = "lblFilterValue"
        Me.lblFilterValue.Text = "Filter value:"
        Me.lblFilterValue.AutoSize = True
        '
        'cboFilterValue
        '
        Me.cboFilterValue.Location = New System.Drawing.Point(150, 105)
        Me.cboFilterValue.Name = "cboFilterValue"
        Me.cboFilterValue.Size = New System.Drawing.Size(150, 21)
        Me.cboFilterValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblProcessCode
        '
        Me.lblProcessCode.Location = New System.Drawing.Point(12, 138)
        Me.lblProcessCode.Name = "lblProcessCode"
        Me.lblProcessCode.Text = "Process code:"
        Me.lblProcessCode.AutoSize = True
        '
        'cboProcessCode
        '
        Me.cboProcessCode.Location = New System.Drawing.Point(150, 135)
        Me.cboProcessCode.Name = "cboProcessCode"
        Me.cboProcessCode.Size = New System.Drawing.Size(150, 21)
        Me.cboProcessCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkEnableEmailNotifications
        '
        Me.chkEnableEmailNotifications.Location = New System.Drawing.Point(15, 15)
        Me.chkEnableEmailNotifications.Name = "chkEnableEmailNotifications"
        Me.chkEnableEmailNotifications.Text = "Send e-mail notifications"
        Me.chkEnableEmailNotifications.AutoSize = True
        '
        'lblSMTPServerName
        '
        Me.lblSMTPServerName.Location = New System.Drawing.Point(12, 48)
        Me.lblSMTPServerName.Name = "lblSMTPServerName"
        Me.lblSMTPServerName.Text = "SMTP server:"
        Me.lblSMTPServerName.AutoSize = True
        '
        'txtSMTPServerName
        '
        Me.txtSMTPServerName.Location = New System.Drawing.Point(150, 45)
        Me.txtSMTPServerName.Name = "txtSMTPServerName"
        Me.txtSMTPServerName.Size = New System.Drawing.Size(200, 20)
        '
        'lblFromAdrs
        '
        Me.lblFromAdrs.Location = New System.Drawing.Point(12, 78)
        Me.lblFromAdrs.Name = "lblFromAdrs"
        Me.lblFromAdrs.Text = "From:"
        Me.lblFromAdrs.AutoSize = True
        '
        'txtFromAddress
        '
        Me.txtFromAddress.Location = New System.Drawing.Point(150, 75)
        Me.txtFromAddress.Name = "txtFromAddress"
        Me.txtFromAddress.Size = New System.Drawing.Size(200, 20)
        '
        'lblToAddress
        '
        Me.lblToAddress.Location = New System.Drawing.Point(12, 108)
        Me.lblToAddress.Name = "lblToAddress"
        Me.lblToAddress.Text = "To:"
        Me.lblToAddress.AutoSize = True
        '
        'txtToAddress
        '
        Me.txtToAddress.Location = New System.Drawing.Point(150, 105)
        Me.txtToAddress.Name = "txtToAddress"
        Me.txtToAddress.Size = New System.Drawing.Size(200, 20)
        '
        'lblSubject
        '
        Me.lblSubject.Location = New System.Drawing.Point(12, 138)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Text = "Subject:"
        Me.lblSubject.AutoSize = True
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(150, 135)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(200, 20)
        '
        'btnSendTestEmail
        '
        Me.btnSendTestEmail.Location = New System.Drawing.Point(150, 170)
        Me.btnSendTestEmail.Name = "btnSendTestEmail"
        Me.btnSendTestEmail.Size = New System.Drawing.Size(120, 26)
        Me.btnSendTestEmail.Text = "Send test e-mail"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.lblOptionName)
        Me.Controls.Add(Me.lblSeparator)
        Me.Controls.Add(Me.tlpMenu)
        Me.Controls.Add(Me.tbcOptions)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.grpChangePassword.ResumeLayout(False)
        Me.pnlHostSQLLogin.ResumeLayout(False)
        Me.grpSQLLogin.ResumeLayout(False)
        Me.tabEmailNotification.ResumeLayout(False)
        Me.tabTagData.ResumeLayout(False)
        Me.tabShifts.ResumeLayout(False)
        Me.tabRG900RFID.ResumeLayout(False)
        Me.tabSecurity.ResumeLayout(False)
        Me.tabDatabase.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tbcOptions.ResumeLayout(False)
        Me.tlpMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
