Imports Microsoft.Win32
Imports TelvoTra.Utils

Public Class RegistrySettingsTests
    Private Const EXPERT As String = "SOFTWARE\TelvoTra\Scan and Sort it Expert"

    <Fact>
    Public Sub ReadsTheInstalledExpertEdition()
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(EXPERT)
            key.SetValue("ProductVersion", "4.2.1")
            key.SetValue("InstallationPath", "/opt/expert")
        End Using
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(EXPERT & "\4")
            key.SetValue("LogLevel", "3")
        End Using
        Try
            Assert.Equal("4", RegistrySettings.GetExpertVersion())
            Assert.Equal("/opt/expert", RegistrySettings.GetApplicationPath())
            Assert.Equal(3, RegistrySettings.GetLogLevel())
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(EXPERT, False)
            Registry.CurrentUser.DeleteSubKeyTree(EXPERT & "\4", False)
        End Try
    End Sub
End Class
