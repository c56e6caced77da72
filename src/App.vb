Imports System.IO
Imports Westwind.Utilities.Configuration

''' <summary>
''' The program's settings, kept as a JSON file in the data folder (Westwind AppConfiguration).
''' </summary>
Public Class App
    ''' <summary>
    ''' Built once, the first time App is used, so every form shares this single settings object.
    ''' </summary>
    Public Shared Configuration As ApplicationConfiguration = ApplicationConfiguration.Load()
End Class

Public Class ApplicationConfiguration
    Inherits AppConfiguration

    Public Shared ReadOnly Property FileName As String
        Get
            Return Path.Combine(Singletons.ConnectionStrings.GetDataFolder(), "Configuration.json")
        End Get
    End Property

    ''' <summary>
    ''' The data folder is created before Initialize, so the JSON file's folder exists when the base
    ''' class asks OnCreateDefaultProvider for its provider and reads the settings through it.
    ''' </summary>
    Public Shared Function Load() As ApplicationConfiguration
        Directory.CreateDirectory(Singletons.ConnectionStrings.GetDataFolder())
        Dim config As New ApplicationConfiguration()
        config.Initialize()
        Return config
    End Function

    Protected Overrides Function OnCreateDefaultProvider(ByVal sectionName As String, ByVal configData As Object) As IConfigurationProvider
        ' Each call returns a new provider pointed at FileName in the data folder.
        Return New JsonFileConfigurationProvider(Of ApplicationConfiguration)() With {.JsonConfigurationFile = FileName}
    End Function

    Public Property MySettingsUpgraded As Boolean

    ' Main window
    Public Property MainWindowLocation As Point
    Public Property MainWindowState As FormWindowState = FormWindowState.Normal

    ' Station and plant host (the host address points at this machine until Options sets it)
    Public Property StationName As String = Environment.MachineName
    ''' <summary>
    ''' OnOptionsRequested compares this value before and after the Options dialog and resets and
    ''' reconnects the host control only when it changed.
    ''' </summary>
    Public Property HostIpAddress As String = "127.0.0.1"
    Public Property HostPort As Integer = 5000
    Public Property OfflineMode As Boolean
    Public Property LastItemNumber As String = ""
    ''' <summary>
    ''' OnOptionsRequested passes this to CheckPassword before it opens the Options dialog.
    ''' </summary>
    Public Property AdminPasswordHash As String = ""

    ' Host database
    Public Property SqlServer As String = ""
    Public Property SqlDatabase As String = ""
    Public Property SqlUserId As String = ""
    Public Property SqlPassword As String = ""
    Public Property SqlIntegratedSecurity As Boolean = True

    ' Reader
    Public Property ReaderPort As String = ""
    Public Property ReaderBaudRate As Integer
    Public Property ReaderRegion As Integer
    ''' <summary>
    ''' Applied to the reader each time the Options dialog closes.
    ''' </summary>
    Public Property ReaderPower As Integer = 30
    Public Property ReadPower As Integer
    Public Property WritePower As Integer
    Public Property ReadTimeout As Integer
    Public Property WriteTimeout As Integer
    Public Property AntennaPort As Integer

    ' Tag data
    Public Property EpcHeader As Byte
    Public Property CompanyPrefix As String = ""
    Public Property FilterValue As Byte
    Public Property PartitionValue As Byte
    Public Property NextSerialNumber As Long
    Public Property AccessPassword As String = ""
    Public Property KillPassword As String = ""
    Public Property LockTags As Boolean
    Public Property VerifyWrites As Boolean
    Public Property MfrCode As Byte
    ''' <summary>
    ''' TagManager pads MfrCode, PlantCode and StationId to three digits, so 7 becomes "007".
    ''' FilterValue and DefaultProcessCode are not padded, so a value above 9 takes more than one
    ''' digit.
    ''' </summary>
    Public Property PlantCode As Byte
    Public Property StationId As Byte
    Public Property DefaultProcessCode As Byte

    ' Shifts (start times of day)
    Public Property Shift1StartTime As TimeSpan = New TimeSpan(6, 0, 0)
    Public Property Shift2StartTime As TimeSpan = New TimeSpan(14, 0, 0)
    ''' <summary>
    ''' With the defaults 06:00, 14:00 and 22:00, the time 03:00 is before every start, so
    ''' ShiftManager reports shift 3, the one with the latest start.
    ''' </summary>
    Public Property Shift3StartTime As TimeSpan = New TimeSpan(22, 0, 0)

    ' E-mail notifications
    Public Property EnableEmailNotifications As Boolean
    Public Property FromAddress As String = ""
    Public Property ToAddress As String = ""

    Public Property Language As String = ""
    Public Property PlaySounds As Boolean
End Class
