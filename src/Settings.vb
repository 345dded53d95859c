' Keeps one application-wide settings object and stores it as binary-serialized bytes in a value
' under the current user's registry key. CurrentSettings is Nothing until Load runs, and Main
' calls Load at start-up and Save on process exit. Missing or unreadable data falls back to a
' fresh instance, and a binder limits deserialization to this class.
Imports System.IO
Imports Microsoft.Win32
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' This class is used to store the application settings
''' </summary>
<Serializable()> Public Class Settings

    ' Constants
    Protected Const APPLICATION_REGISTRY_KEY As String = "Software\Jalmetra\DrariVo\v2"
    Protected Const APPLICATION_REGISTRY_SETTINGS_VALUE As String = "Settings"

    ' Variables
    Protected Shared _CurrentSettings As Settings = Nothing

    Public Shared ReadOnly Property CurrentSettings() As Settings
        Get
            Return _CurrentSettings
        End Get
    End Property

    Public Shared Sub Load()

        Try

            ' CreateSubKey opens the key or creates it when absent. GetValue returns Nothing when
            ' the value has never been written, which leads to default settings.
            Dim settingsBuffer As Byte() = Registry.CurrentUser.CreateSubKey(APPLICATION_REGISTRY_KEY).GetValue(APPLICATION_REGISTRY_SETTINGS_VALUE)

            If (settingsBuffer Is Nothing) Then

                _CurrentSettings = New Settings()

            Else

                Dim formatter As New BinaryFormatter()
                formatter.Binder = New SettingsBinder()
                Dim memoryStream As New MemoryStream(settingsBuffer)

                _CurrentSettings = DirectCast(formatter.Deserialize(memoryStream), Settings)

                memoryStream.Close()

            End If

        Catch

            ' Any failure in the block above, such as damaged bytes or a type the binder refuses,
            ' leaves default settings instead of stopping start-up.
            _CurrentSettings = New Settings()

        End Try

    End Sub
    Public Shared Sub Save()

        Dim formatter As New BinaryFormatter()
        Dim memoryStream As New MemoryStream()

        formatter.Serialize(memoryStream, _CurrentSettings)

        Try

            Dim key As RegistryKey
            key = Registry.CurrentUser.CreateSubKey(APPLICATION_REGISTRY_KEY)
            key.SetValue(APPLICATION_REGISTRY_SETTINGS_VALUE, memoryStream.ToArray())

        Finally

            memoryStream.Close()

        End Try

    End Sub

    ' Only the settings type may be read back from the registry
    Private Class SettingsBinder
        Inherits SerializationBinder

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Only the full type name is compared. The assembly name is ignored, so stored data
            ' still loads after the assembly name or version changes.
            If typeName = GetType(Settings).FullName Then
                Return GetType(Settings)
            End If
            Throw New SerializationException(typeName)
        End Function

    End Class

End Class
