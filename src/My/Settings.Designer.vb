' My.Settings: the settings the program kept before its configuration file (UpgradeMySettings
' copies them into App.Configuration on the first run). The first-run password is "admin".
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Takes each setting that an earlier version saved. Mono keeps no earlier versions, so
        ''' there each setting is set again to its current value: Mono's Save writes a setting
        ''' that was never read as blank.
        ''' </summary>
        Public Shadows Sub Upgrade()
            For Each setting As Global.System.Configuration.SettingsProperty In Properties
                Dim previous As Object = Nothing
                Try
                    previous = GetPreviousVersion(setting.Name)
                Catch ex As NotImplementedException
                End Try
                Me(setting.Name) = If(previous, Me(setting.Name))
            Next
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property MySettingsUpgraded() As Boolean
            Get
                Return CType(Me("MySettingsUpgraded"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MySettingsUpgraded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ReaderPort() As String
            Get
                Return CType(Me("ReaderPort"), String)
            End Get
            Set(ByVal value As String)
                Me("ReaderPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("9600")>
        Public Property ReaderBaudRate() As Integer
            Get
                Return CType(Me("ReaderBaudRate"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ReaderBaudRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property ReaderRegion() As Integer
            Get
                Return CType(Me("ReaderRegion"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ReaderRegion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("30")>
        Public Property ReadPower() As Integer
            Get
                Return CType(Me("ReadPower"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ReadPower") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("30")>
        Public Property WritePower() As Integer
            Get
                Return CType(Me("WritePower"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("WritePower") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("500")>
        Public Property ReadTimeout() As Integer
            Get
                Return CType(Me("ReadTimeout"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ReadTimeout") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1000")>
        Public Property WriteTimeout() As Integer
            Get
                Return CType(Me("WriteTimeout"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("WriteTimeout") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property AntennaPort() As Integer
            Get
                Return CType(Me("AntennaPort"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("AntennaPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property EpcHeader() As Byte
            Get
                Return CType(Me("EpcHeader"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("EpcHeader") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CompanyPrefix() As String
            Get
                Return CType(Me("CompanyPrefix"), String)
            End Get
            Set(ByVal value As String)
                Me("CompanyPrefix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property FilterValue() As Byte
            Get
                Return CType(Me("FilterValue"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("FilterValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PartitionValue() As Byte
            Get
                Return CType(Me("PartitionValue"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("PartitionValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property NextSerialNumber() As Long
            Get
                Return CType(Me("NextSerialNumber"), Long)
            End Get
            Set(ByVal value As Long)
                Me("NextSerialNumber") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property AccessPassword() As String
            Get
                Return CType(Me("AccessPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("AccessPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property KillPassword() As String
            Get
                Return CType(Me("KillPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("KillPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property LockTags() As Boolean
            Get
                Return CType(Me("LockTags"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LockTags") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property VerifyWrites() As Boolean
            Get
                Return CType(Me("VerifyWrites"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("VerifyWrites") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>
        Public Property TiMainLoc() As Global.System.Drawing.Point
            Get
                Return CType(Me("TiMainLoc"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("TiMainLoc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")>
        Public Property tiMaximized() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("tiMaximized"), Global.System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.FormWindowState)
                Me("tiMaximized") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Language() As String
            Get
                Return CType(Me("Language"), String)
            End Get
            Set(ByVal value As String)
                Me("Language") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PlaySounds() As Boolean
            Get
                Return CType(Me("PlaySounds"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("PlaySounds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("GaKFQUS2Oo92F6byJQGbEg==")>
        Public Property AdminPasswordHash() As String
            Get
                Return CType(Me("AdminPasswordHash"), String)
            End Get
            Set(ByVal value As String)
                Me("AdminPasswordHash") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Data Source=localhost;Integrated Security=True")>
        Public Property ConnectionString() As String
            Get
                Return CType(Me("ConnectionString"), String)
            End Get
            Set(ByVal value As String)
                Me("ConnectionString") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property boolTestMode() As Boolean
            Get
                Return CType(Me("boolTestMode"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("boolTestMode") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.CabineTRACK_Tag_Initializer.My.MySettings
            Get
                Return Global.CabineTRACK_Tag_Initializer.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
