' Stand-in for the HR program's HRAPI library: the host's settings, log, user and permissions.

''' <summary>Marks the module the host loads as a plug-in.</summary>
<AttributeUsage(AttributeTargets.Class)>
Public Class PlugInEntry
    Inherits Attribute
    Public Property Name As String
End Class

''' <summary>Marks the method the host calls, with a Form, to run the plug-in.</summary>
<AttributeUsage(AttributeTargets.Method)>
Public Class PlugInCommand
    Inherits Attribute
    Public Property Name As String
End Class

Public Enum MySettingsProperty
    NotificationsEnabled = 101
    HideExternalDashboard = 102
    LoansEnabled = 103
End Enum

Public Enum PermissionOptions
    CANUPDATEEMPLOYEE = 10
    CANUPDATEMANAGINGDIRECTOR = 11
End Enum

Public Class CSettings

    Public Enum Settings
        BusinessUnitID = 1
    End Enum

    Public Function GetSetting(key As Integer) As String
        Dim Setting As DataRow = Row("SELECT Value FROM Settings WHERE SettingKey = @p0", key)
        Return If(Setting Is Nothing, "", Text(Setting(0)))
    End Function

    Public Sub Save(key As Integer, value As String)
        Execute("INSERT OR REPLACE INTO Settings (SettingKey, Value) VALUES (@p0, @p1)", key, value)
    End Sub

End Class

Public Class CEnvironment

    Private NotificationsEnabled As Boolean

    ''' <summary>Re-reads the host settings it caches.</summary>
    Public Sub Load()
        NotificationsEnabled = New CSettings().GetSetting(MySettingsProperty.NotificationsEnabled).ToUpper = "TRUE"
    End Sub

End Class

Public Class CErrors

    ''' <summary>The host log file: HRAPI_LOG, default hrapi.log beside the host.</summary>
    Private Shared ReadOnly Property LogPath As String
        Get
            Return HostFile("HRAPI_LOG", "hrapi.log")
        End Get
    End Property

    Public Sub Log(ex As Exception, number As Integer, show As Boolean)
        Log(ex.Message & " (" & number & ")", show)
    End Sub

    Public Sub Log(ex As Exception, show As Boolean)
        Log(ex.Message, show)
    End Sub

    Public Sub Log(message As String, show As Boolean)
        IO.File.AppendAllText(LogPath, Date.Now.ToString("s") & vbTab & message & vbNewLine)
        If show Then MessageBox.Show(message, "HR")
    End Sub

    Public Sub SystemTrayNotification(text As String)
        Log("Notification: " & text, False)
    End Sub

End Class

Public Class CAuthentication

    ''' <summary>The user the host runs as: HRAPI_USER, default the seed user 1.</summary>
    Public ReadOnly Property CurrentUserID As Integer
        Get
            Dim Setting As String = System.Environment.GetEnvironmentVariable("HRAPI_USER")
            Return If(String.IsNullOrEmpty(Setting), 1, CInt(Setting))
        End Get
    End Property

End Class

Public Class CSecurity

    Public Function GetPermission(permission As Integer, show As Boolean) As Boolean
        Dim Granted As Boolean = Row("SELECT 1 FROM UserPermissions WHERE UserID = @p0 AND Permission = @p1", New CAuthentication().CurrentUserID, permission) IsNot Nothing
        If Not Granted AndAlso show Then MessageBox.Show("You do not have permission to do this.", "HR")
        Return Granted
    End Function

    Public Function GetPermission(permissionOption As PermissionOptions) As Boolean
        Return GetPermission(CInt(permissionOption), False)
    End Function

End Class
