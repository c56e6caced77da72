' Builds the program's shared data folder path and its SQL Server connection string. GetDataFolder
' works out the path on its first call and caches it in a Static local. GetConnectionString reads
' server, database and credential settings from App.Configuration and hands them to a private
' overload, which assembles them with SqlConnectionStringBuilder.
Imports CabineTRACK_Tag_Initializer
Imports System.Data.SqlClient

Namespace Global.Singletons
Module ConnectionStrings
    Public Function GetDataFolder() As String
        ' Static keeps the value between calls, so later calls return the cached path.
        Static _AppData As String
        If (_AppData Is Nothing) Then
            _AppData = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            _AppData = System.IO.Path.Combine(_AppData, RenleTro.Util.goto_dev(_AppData.Contains("Program Files")).decodeMMM(",5L0e;.<r,/"))
            ' The second segment is combined onto the result of the first, so it nests inside it.
            _AppData = System.IO.Path.Combine(_AppData, RenleTro.Util.goto_dev(_AppData.Contains("Program Files")).decodeMMM("3`7)e;"))
        End If
        Return _AppData
    End Function

    Friend Function GetConnectionString() As String
        ' Settings are read on every call, so configuration changes appear in the next string.
        Return ConnectionStrings.GetConnectionString(CabineTRACK_Tag_Initializer.App.Configuration.SqlServer, CabineTRACK_Tag_Initializer.App.Configuration.SqlDatabase, CabineTRACK_Tag_Initializer.App.Configuration.SqlIntegratedSecurity, CabineTRACK_Tag_Initializer.App.Configuration.SqlUserId, CabineTRACK_Tag_Initializer.App.Configuration.SqlPassword)
    End Function

    Private Function GetConnectionString(ByVal server As String, ByVal database As String, ByVal integratedSecurity As Boolean, ByVal username As String, ByVal password As String) As String
        Dim csb As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()
        csb.ApplicationName = My.Application.Info.AssemblyName
        csb.DataSource = server
        csb.InitialCatalog = database
        ' With integrated security, username and password are ignored and never set.
        If integratedSecurity Then
            csb.IntegratedSecurity = True
        Else
            csb.IntegratedSecurity = False
            csb.UserID = username
            csb.Password = password
        End If
        Return csb.ConnectionString
    End Function
End Module
End Namespace
