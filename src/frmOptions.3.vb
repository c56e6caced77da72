Option Strict On
Option Explicit On
Option Infer Off

Imports RenleTro.CabineTRACK.CALVENEX
Imports RenleTro.Windows.Forms
Imports Singletons

Partial Public Class frmOptions
  Inherits Form

  ''<summary>Handles Form Validation functions, such as enabling/disabling the save button if the data entered on the form is incorrect</summary>

  Public Sub mValidator_MovingFocusToControl(Ctrl As Control)
    ' A control not placed directly on a TabPage passes Nothing.
    ShowTab(TryCast(Ctrl.Parent, TabPage), Nothing)
  End Sub

  Private Sub LoadSettings()
    _validator.setupTextBoxEventHandlers(stationNameBox, App.Configuration.StationName)

    hostIpAddressBox.Text = App.Configuration.HostIpAddress

    defaultSawCheck.Checked = App.Configuration.DefaultSaw

    ' The saved value is used directly as an index, so one outside the list's items throws
    ' ArgumentOutOfRangeException.
    filterValueCombo.SelectedIndex = App.Configuration.FilterValue

    ' IndexOfValue gives -1 when the saved code is not in mProcCodes, which leaves the combo with
    ' no selection.
    defaultProcessCodeCombo.SelectedIndex = mProcCodes.IndexOfValue(CType(App.Configuration.DefaultProcessCode, ProcessCodes))

    _validator.setupRangeEventHandlers(mfrCodeBox, App.Configuration.MfrCode,
     CUInt(ResourceBlob.ReadInt32(5144)), CUInt(ResourceBlob.ReadInt32(5148)), ResourceBlob.ReadInt32(5152) <> 0, ResourceBlob.ReadInt32(5156) <> 0)

    _validator.setupRangeEventHandlers(plantCodeBox, App.Configuration.PlantCode,
     CUInt(ResourceBlob.ReadInt32(5160)), CUInt(ResourceBlob.ReadInt32(5164)), ResourceBlob.ReadInt32(5168) <> 0, ResourceBlob.ReadInt32(5172) <> 0)

    _validator.setupRangeEventHandlers(stationIdBox, App.Configuration.StationId,
     CUInt(ResourceBlob.ReadInt32(5176)), CUInt(ResourceBlob.ReadInt32(5180)), ResourceBlob.ReadInt32(5184) <> 0, ResourceBlob.ReadInt32(5188) <> 0)

    ' The stored time of day is added to today's midnight, so 06:30 becomes today at 06:30.
    shift1StartTimePicker2.Value = DateTime.Now.Date.Add(App.Configuration.Shift1StartTime)

    shift2StartTimePicker2.Value = DateTime.Now.Date.Add(App.Configuration.Shift2StartTime)

    shift3StartTimePicker2.Value = DateTime.Now.Date.Add(App.Configuration.Shift3StartTime)

    ' FindStringExact gives -1 when the saved serial is not among the listed readers, so nothing
    ' is selected.
    rg900SerialNumberCombo.SelectedIndex = rg900SerialNumberCombo.FindStringExact(App.Configuration.RG900SerialNumber)

    _validator.setupDoubleRangeEventHandlers(rg900PowerBox, App.Configuration.RG900Power,
     ResourceBlob.ReadDouble(5192), ResourceBlob.ReadDouble(5200), ResourceBlob.ReadInt32(5208), ResourceBlob.ReadInt32(5212) <> 0, ResourceBlob.ReadInt32(5216) <> 0)

    _validator.setupEmailEventHandlers(fromAddressBox, App.Configuration.FromAddress)

    _validator.setupEmailEventHandlers(toAddressBox, App.Configuration.ToAddress)

    enableEmailNotificationsCheck.Checked = (If(App.Configuration.EnableEmailNotifications, 1, 0) = ResourceBlob.ReadInt32(5220))

    _lastResult = BuildConnectionString()
  End Sub
End Class
