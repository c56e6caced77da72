' Fills the options form's controls from App.Configuration and attaches validation handlers to the
' text boxes that need checking. When the validator moves focus to a control, the tab page holding
' it is shown. LoadSettings copies plain values straight into their controls. It hands range,
' double-range and email fields to _validator, with bounds and flags read from ResourceBlob, and
' ends by caching a connection string.
Option Strict On
Option Explicit On
Option Infer Off

Imports RenleTro.CabineTRACK.CALVENEX
Imports RenleTro.Windows.Forms
Imports Singletons

Partial Public Class frmOptions
  Inherits Form

  ''<summary>Handles Form Validation functions, such as enabling/disabling the save button if the data entered on the form is incorrect</summary>

  Public Sub validator_MovingFocusToControl(Ctrl As Control)
    ' TryCast gives Nothing when the control's direct parent is not a TabPage, so ShowTab then
    ' receives Nothing as its first argument.
    ShowTab(TryCast(Ctrl.Parent, TabPage), Nothing)
  End Sub

  Private Sub LoadSettings()
    _validator.setupTextBoxEventHandlers(txtStationName, App.Configuration.StationName)

    txtHostIPAdrs.Text = App.Configuration.HostIpAddress

    chkUseSimpleItemNumValidation.Checked = App.Configuration.OfflineMode

    cboFilterValue.SelectedIndex = App.Configuration.FilterValue

    ' The saved code's position among mProcCodes values becomes the combo index, so the combo
    ' items must follow the same order.
    cboProcessCode.SelectedIndex = mProcCodes.IndexOfValue(CType(App.Configuration.DefaultProcessCode, ProcessCodes))

    ' Bounds and the two flags come from fixed ResourceBlob offsets, and each flag is true when
    ' its stored integer is nonzero.
    _validator.setupRangeEventHandlers(txtMfrCode, App.Configuration.MfrCode,
     CUInt(ResourceBlob.ReadInt32(5144)), CUInt(ResourceBlob.ReadInt32(5148)), ResourceBlob.ReadInt32(5152) <> 0, ResourceBlob.ReadInt32(5156) <> 0)

    _validator.setupRangeEventHandlers(txtPlantCode, App.Configuration.PlantCode,
     CUInt(ResourceBlob.ReadInt32(5160)), CUInt(ResourceBlob.ReadInt32(5164)), ResourceBlob.ReadInt32(5168) <> 0, ResourceBlob.ReadInt32(5172) <> 0)

    _validator.setupRangeEventHandlers(txtStationId, App.Configuration.StationId,
     CUInt(ResourceBlob.ReadInt32(5176)), CUInt(ResourceBlob.ReadInt32(5180)), ResourceBlob.ReadInt32(5184) <> 0, ResourceBlob.ReadInt32(5188) <> 0)

    ' A stored time of day such as 06:30 is added to today's midnight, giving today at 06:30 for
    ' the picker.
    dtpShift1StartTime.Value = DateTime.Now.Date.Add(App.Configuration.Shift1StartTime)

    dtpShift2StartTime.Value = DateTime.Now.Date.Add(App.Configuration.Shift2StartTime)

    dtpShift3StartTime.Value = DateTime.Now.Date.Add(App.Configuration.Shift3StartTime)

    ' FindStringExact returns -1 when the saved port is not listed, which leaves no selection.
    cboRG900SerialNumber.SelectedIndex = cboRG900SerialNumber.FindStringExact(App.Configuration.ReaderPort)

    _validator.setupDoubleRangeEventHandlers(txtRG900Power, App.Configuration.ReaderPower,
     ResourceBlob.ReadDouble(5192), ResourceBlob.ReadDouble(5200), ResourceBlob.ReadInt32(5208), ResourceBlob.ReadInt32(5212) <> 0, ResourceBlob.ReadInt32(5216) <> 0)

    _validator.setupEmailEventHandlers(txtFromAddress, App.Configuration.FromAddress)

    _validator.setupEmailEventHandlers(txtToAddress, App.Configuration.ToAddress)

    chkEnableEmailNotifications.Checked = (If(App.Configuration.EnableEmailNotifications, 1, 0) = ResourceBlob.ReadInt32(5220))

    txtHostSQLDataSource.Text = App.Configuration.SqlServer
    txtHostSqlInitialCatalog.Text = App.Configuration.SqlDatabase
    ' The checkbox means SQL login, so it is the inverse of integrated security.
    cbHostUseSQLLogin.Checked = Not App.Configuration.SqlIntegratedSecurity

    _lastConnectionString = BuildConnectionString()
  End Sub
End Class
