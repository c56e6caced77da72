Imports Westwind.Utilities
Imports System.Data.SqlClient

Partial Public Class frmMain
    Inherits Form

#Region "Configuration & Initialization"
    ''' <summary>
    ''' Copies the per-user My.Settings values into App.Configuration only while
    ''' App.Configuration.MySettingsUpgraded is False; once the flag is written, later calls do
    ''' nothing, so values changed in My.Settings afterwards are not copied again.
    ''' </summary>
    Protected Sub UpgradeMySettings()

        If Not App.Configuration.MySettingsUpgraded Then

            ' The flag in My.Settings is saved at once, so Upgrade runs only once. If the copy
            ' below throws before App.Configuration is written, the next call repeats the copy but
            ' does not upgrade again.
            If Not My.Settings.MySettingsUpgraded Then
                ' ApplicationSettingsBase.Upgrade brings in the user values saved by the previous
                ' version of the application.
                My.Settings.Upgrade()
                My.Settings.MySettingsUpgraded = True
                My.Settings.Save()
            End If

            App.Configuration.ReaderPort = My.Settings.ReaderPort
            App.Configuration.ReaderBaudRate = My.Settings.ReaderBaudRate
            App.Configuration.ReaderRegion = My.Settings.ReaderRegion
            App.Configuration.ReadPower = My.Settings.ReadPower
            App.Configuration.WritePower = My.Settings.WritePower
            App.Configuration.ReadTimeout = My.Settings.ReadTimeout
            App.Configuration.WriteTimeout = My.Settings.WriteTimeout
            App.Configuration.AntennaPort = My.Settings.AntennaPort
            App.Configuration.EpcHeader = My.Settings.EpcHeader
            App.Configuration.CompanyPrefix = My.Settings.CompanyPrefix
            App.Configuration.FilterValue = My.Settings.FilterValue
            App.Configuration.PartitionValue = My.Settings.PartitionValue
            App.Configuration.NextSerialNumber = My.Settings.NextSerialNumber
            App.Configuration.AccessPassword = My.Settings.AccessPassword
            App.Configuration.KillPassword = My.Settings.KillPassword
            App.Configuration.LockTags = My.Settings.LockTags
            App.Configuration.VerifyWrites = My.Settings.VerifyWrites
            App.Configuration.MainWindowLocation = My.Settings.TiMainLoc
            App.Configuration.MainWindowState = My.Settings.tiMaximized
            App.Configuration.Language = My.Settings.Language
            App.Configuration.PlaySounds = My.Settings.PlaySounds
            App.Configuration.AdminPasswordHash = My.Settings.AdminPasswordHash

            ' The saved connection string is split by SqlConnectionStringBuilder so that server,
            ' database, login and security mode are kept separately. A string the builder cannot
            ' parse throws here, before the flag is set.
            Dim csb As New SqlConnectionStringBuilder(My.Settings.ConnectionString)
            App.Configuration.SqlServer = csb.DataSource
            App.Configuration.SqlDatabase = csb.InitialCatalog
            App.Configuration.SqlUserId = csb.UserID
            App.Configuration.SqlPassword = csb.Password
            App.Configuration.SqlIntegratedSecurity = csb.IntegratedSecurity

            ' The flag is set last and written with the copied values, so the copy counts as done
            ' only when Write succeeds.
            App.Configuration.MySettingsUpgraded = True
            App.Configuration.Write()

        End If

    End Sub


    Protected Sub SaveWindowState()
        If Me.WindowState = FormWindowState.Normal Then
            App.Configuration.MainWindowLocation = Me.Location
        Else
            ' While the form is maximized or minimized, RestoreBounds holds its normal-state
            ' position, so restoring later puts the window back where it was before maximizing.
            App.Configuration.MainWindowLocation = Me.RestoreBounds.Location
        End If

        App.Configuration.MainWindowState = Me.WindowState
        App.Configuration.Write()
    End Sub

    Protected Sub RestoreWindowState()
        Dim loc As Point = App.Configuration.MainWindowLocation

        ' Point.IsEmpty is True only for (0,0), the value before any save, so a window saved at
        ' exactly (0,0) keeps the form's own start position.
        If Not loc.IsEmpty Then
            Me.Location = App.Configuration.MainWindowLocation
        End If

        Me.WindowState = App.Configuration.MainWindowState
    End Sub
#End Region

    ''' <summary>
    ''' Returns True only when the dialog closes with OK and the MD5 hash of the typed text equals
    ''' PasswordHash. Cancel returns False without a message.
    ''' </summary>
    Private Function CheckPassword(ByVal PasswordHash As String) As Boolean

        Dim retval As Boolean = False

        Dim f As frmEnterPassword = New frmEnterPassword
        Try

            If f.ShowDialog() = DialogResult.OK Then
                If Security.EncryptStringMD5(f.Password) = PasswordHash Then
                    retval = True
                Else
                    MessageBox.Show( _
                        "Security.IncorrectPassword", _
                        "Security.LoginFailedTitle", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                End If
            End If

        Finally
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' even if hashing throws.
            If Not f Is Nothing Then
                f.Dispose()
            End If
        End Try

        Return retval
    End Function


    ''' <summary>
    ''' A read-only TextBox draws a grey background unless BackColor was set explicitly. Reading the
    ''' editable colour and assigning it again keeps the box looking editable while it is read-only.
    ''' </summary>
    Private Shared Sub StyleTextBox(ByVal ctrl As TextBox)
        ctrl.SuspendLayout()
        ctrl.ReadOnly = False
        Dim backColor As Color = ctrl.BackColor
        ctrl.ReadOnly = True
        ctrl.BackColor = backColor
        ctrl.ResumeLayout()
    End Sub

#Region "Run Mode State"
    Protected Enum RunModes
        Idle
        TagInitialization
        ReadTags
    End Enum
#End Region

End Class
