' Copies the option controls into App.Configuration and saves it, builds and test-opens a SQL
' Server connection string from the same controls, and lets a column of menu buttons switch the
' pages of tbcOptions. Saving reads the controls directly, so it does not depend on a successful
' connection test. The test records the string that worked in _lastConnectionString. Tab switching
' maps button and page names to each other by their shared suffix, and _activeTabPage remembers
' the shown page so that reselecting it changes nothing.
Imports RenleTro.Windows.Forms
Imports RenleTro.CabineTRACK.CALVENEX

Partial Class frmOptions
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

#End Region

#Region " Configuration Actions "

    ''' <summary>
    ''' Fields are assigned one by one, so if a later conversion throws, the earlier fields are
    ''' already changed but Write is never reached. CInt throws on non-numeric text and
    ''' IPAddress.Parse throws on malformed text.
    ''' </summary>
    Private Sub SaveSettings()
        App.Configuration.StationName = Me.txtStationName.Text
        App.Configuration.OfflineMode = Me.chkUseSimpleItemNumValidation.Checked
        App.Configuration.PlantCode = Me.txtPlantCode.Text
        App.Configuration.MfrCode = Me.txtMfrCode.Text
        App.Configuration.EnableEmailNotifications = Me.chkEnableEmailNotifications.Checked
        App.Configuration.FromAddress = Me.txtFromAddress.Text
        App.Configuration.ToAddress = Me.txtToAddress.Text

        ' The combo index picks the code from mProcCodes, so the combo items and mProcCodes must
        ' be in the same order. FilterValue stores the index itself, not the item text. CByte
        ' throws for values above 255.
        App.Configuration.DefaultProcessCode = CByte(mProcCodes(Me.cboProcessCode.SelectedIndex))
        App.Configuration.FilterValue = CByte(Me.cboFilterValue.SelectedIndex)

        App.Configuration.StationId = CInt(Me.txtStationId.Text)
        App.Configuration.ReaderPower = CInt(Me.txtRG900Power.Text)

        ' Seconds are dropped before storing, so a picker time of 06:45:30 is saved as 06:45:00.
        App.Configuration.Shift1StartTime = ToTimeSpanOfDay(Me.dtpShift1StartTime.Value.TimeOfDay)

        App.Configuration.Shift2StartTime = ToTimeSpanOfDay(Me.dtpShift2StartTime.Value.TimeOfDay)

        App.Configuration.Shift3StartTime = ToTimeSpanOfDay(Me.dtpShift3StartTime.Value.TimeOfDay)

        App.Configuration.ReaderPort = Me.cboRG900SerialNumber.SelectedItem
        ' Parsing and then calling ToString stores the address in the form IPAddress gives it,
        ' rather than the raw text.
        App.Configuration.HostIpAddress = Net.IPAddress.Parse(Me.txtHostIPAdrs.Text).ToString()

        App.Configuration.SqlServer = Me.txtHostSQLDataSource.Text
        App.Configuration.SqlDatabase = Me.txtHostSqlInitialCatalog.Text

        ' Without SQL login, the user and password are blanked so that old credentials are not
        ' written alongside integrated security.
        App.Configuration.SqlIntegratedSecurity = (Me.cbHostUseSQLLogin.Checked = False)

        If Me.cbHostUseSQLLogin.Checked Then
            App.Configuration.SqlUserId = Me.txtHostSQLUser.Text
            App.Configuration.SqlPassword = Me.txtHostSQLPassword.Text
        Else
            App.Configuration.SqlUserId = ""
            App.Configuration.SqlPassword = ""
        End If

        App.Configuration.Write()

    End Sub

#End Region

#Region " Reset Options Requirement "

    ''' <summary>
    ''' Keeps the login panel and the validator in step with the checkbox. The two login fields are
    ''' registered together with the currently configured values when enabled, and dropped when
    ''' disabled.
    ''' </summary>
    Private Sub OnConnectionModeChanged(sender As Object, e As EventArgs) Handles cbHostUseSQLLogin.CheckedChanged

        Me.pnlHostSQLLogin.Enabled = Me.cbHostUseSQLLogin.Checked

        If Me.cbHostUseSQLLogin.Checked Then

            Call _validator.AddControl(Me.txtHostSQLUser, App.Configuration.SqlUserId)
            Call _validator.AddControl(Me.txtHostSQLPassword, App.Configuration.SqlPassword)

        Else

            Call _validator.RemoveControl(Me.txtHostSQLUser)
            Call _validator.RemoveControl(Me.txtHostSQLPassword)

        End If

    End Sub

#End Region

#Region " SQL Connection "

    ''' <summary>
    ''' Reads the unsaved control values rather than App.Configuration, so edits can be tested
    ''' before SaveSettings runs. The builder escapes each value and sets a 15-second connect
    ''' timeout.
    ''' </summary>
    Private Function BuildConnectionString() As String

        Dim builder As New SqlClient.SqlConnectionStringBuilder

        builder.ApplicationName = My.Application.Info.ProductName

        builder.ConnectTimeout = 15

        builder.DataSource = Me.txtHostSQLDataSource.Text

        builder.InitialCatalog = Me.txtHostSqlInitialCatalog.Text

        If Not Me.cbHostUseSQLLogin.Checked Then

            builder.IntegratedSecurity = True

        Else

            builder.IntegratedSecurity = False
            builder.UserID = Me.txtHostSQLUser.Text
            builder.Password = Me.txtHostSQLPassword.Text

        End If

        Return builder.ConnectionString

    End Function

    ''' <summary>
    ''' SQL errors are shown as warnings and any other exception as an error. In either case the
    ''' exception is swallowed and _lastConnectionString keeps its previous value.
    ''' </summary>
    Private Sub TestConnection(ByVal connectionString As String)

        Try

            ' The connection is only opened and then closed, to test it.
            Using _connTest As New SqlClient.SqlConnection()

                _connTest.ConnectionString = connectionString

                _connTest.Open()

                _connTest.Close()

            End Using

            ' Reached only after Open succeeded.
            _lastConnectionString = connectionString

            MessageBox.Show(My.Resources.ResourceManager.GetString("UpdateInitialCatalogMsg"), My.Resources.ResourceManager.GetString("SuccessCaption"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch _sqlExc As SqlClient.SqlException

            MessageBox.Show(_sqlExc.Message, My.Resources.ResourceManager.GetString("SqlFailCaption"), MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Catch _exc As Exception

            MessageBox.Show(_exc.Message, My.Resources.ResourceManager.GetString("SqlFailCaption"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

#Region " Tab Layouts "

    Private Sub ShowTabForButton(ByVal uiButton As Button)

        If uiButton IsNot Nothing Then

            ' The tab page name is "tab" plus the button name without its first three
            ' characters, so "btnDatabase" maps to "tabDatabase". Names shorter than three
            ' characters throw here.
            Dim _tabPage As TabPage = TryCast(FindControlRecursive(Me.tbcOptions, String.Concat("tab", uiButton.Name.Substring(3))), TabPage)

            Call ShowTab(_tabPage, uiButton)

        End If

    End Sub

    ''' <summary>
    ''' Does nothing when tabPage is Nothing or already active. A missing uiButton is looked up from
    ''' the page name.
    ''' </summary>
    Private Sub ShowTab(ByVal tabPage As TabPage, ByVal uiButton As Button)

        If tabPage IsNot Nothing Then

            If Not tabPage.Equals(_activeTabPage) Then

                Me.tbcOptions.SelectedTab = tabPage

                _activeTabPage = tabPage

                If uiButton Is Nothing Then uiButton = FindTabButton(Me.tlpMenu, GetTabButtonName(tabPage))

                If uiButton IsNot Nothing Then

                    ' The label shows the button caption plus "_selected", or a fixed text when no
                    ' matching button exists.
                    Me.lblOptionName.Text = String.Concat(uiButton.Text, "_selected")

                Else

                    Me.lblOptionName.Text = "not_resolved_selected"

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing when the panel is missing or when the control with that name is not a
    ''' Button.
    ''' </summary>
    Private Function FindTabButton(ByVal tlp As TableLayoutPanel, ByVal buttonName As String) As Button

        If tlp Is Nothing Then
            FindTabButton = Nothing
        Else
            FindTabButton = TryCast(FindControlRecursive(tlp, buttonName), Button)
        End If

    End Function

    ''' <summary>
    ''' All direct children are compared first and only then searched depth-first, so a direct child
    ''' wins over a deeper control with the same name. The comparison ignores case.
    ''' </summary>
    Private Function FindControlRecursive(ByVal parent As Control, ByVal controlName As String) As Control

        For Each _child As Control In parent.Controls

            If String.Compare(_child.Name, controlName, True) = 0 Then

                Return _child

            End If

        Next

        For Each _child As Control In parent.Controls

            Dim _found As Control = FindControlRecursive(_child, controlName)

            If _found IsNot Nothing Then

                Return _found

            End If

        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' A page name shorter than three characters makes Substring throw.
    ''' </summary>
    Private Function GetTabButtonName(ByVal tabPage As TabPage) As String

        ' This reverses the mapping of ShowTabForButton: "tabDatabase" gives "btnDatabase".
        Return String.Concat("btn", tabPage.Name.Substring(3))

    End Function

#End Region

#Region " Menu Button Actions "

    ''' <summary>
    ''' A sender that is not a Button becomes Nothing, which only clears the highlighting.
    ''' </summary>
    Private Sub OnTabButtonClick(ByVal sender As Object, e As EventArgs) Handles btnGeneral.Click, btnDatabase.Click, btnSecurity.Click, btnRG900RFID.Click, btnShifts.Click, btnTagData.Click

        Call HighlightTabButton(TryCast(sender, Button))

    End Sub

    Private Sub HighlightTabButton(ByVal selectedButton As Button)

        ' Every control in tlpMenu must be a Button, or this loop throws. All buttons are
        ' reset first, so at most one stays highlighted.
        For Each _tabBtn As Button In Me.tlpMenu.Controls

            _tabBtn.BackColor = SystemColors.Control

        Next

        If selectedButton IsNot Nothing Then

            selectedButton.BackColor = SystemColors.Highlight

            Call ShowTabForButton(selectedButton)

        End If

    End Sub

#End Region

#Region " Helpers "

    ''' <summary>
    ''' Only hours and minutes are kept. TimeOfDay is always under a day, so no days are lost.
    ''' </summary>
    Private Shared Function ToTimeSpanOfDay(ByVal value As TimeSpan) As TimeSpan

        Return New TimeSpan(value.Hours, value.Minutes, 0)

    End Function

#End Region

End Class
