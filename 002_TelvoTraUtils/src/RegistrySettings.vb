' Reads product settings from the Windows registry, preferring the Expert install over the Pro
' install when both are present. GetExpertVersion and GetProVersion read ProductVersion under
' LocalMachine and keep only the text before the first dot. GetApplicationPath and GetLogLevel use
' whichever of those returns a non-empty result to choose a key. The log level is read per user,
' under the product key plus that major version. All lookups go through RegValue, which yields an
' empty string when nothing can be read.
Imports Microsoft.Win32
Public Class RegistrySettings

    Private Const REGBASE_EXPERT As String = "SOFTWARE\TelvoTra\Scan and Sort it Expert"
    Private Const REGBASE_PRO As String = "SOFTWARE\TelvoTra\Scan and Sort it"

    Public Shared Function GetExpertVersion() As String
        Dim ErrMsg As String = ""
        Dim sVersion As String = RegValue(RegistryHive.LocalMachine, REGBASE_EXPERT, "ProductVersion", ErrMsg)
        If Not String.IsNullOrEmpty(sVersion) Then
            ' Keeps the major version only, so "5.2.1" becomes "5".
            sVersion = sVersion.Substring(0, sVersion.IndexOf("."c))
        End If

        Return sVersion
    End Function

    Public Shared Function GetProVersion() As String
        Dim ErrMsg As String = ""
        Dim sVersion As String = RegValue(RegistryHive.LocalMachine, REGBASE_PRO, "ProductVersion", ErrMsg)
        If Not String.IsNullOrEmpty(sVersion) Then
            sVersion = sVersion.Substring(0, sVersion.IndexOf("."c))
        End If

        Return sVersion
    End Function

    Public Shared Function GetApplicationPath() As String
        Dim ErrMsg As String = ""
        Dim sAppPath As String = ""

        Dim sExpertVersion As String = GetExpertVersion()

        ' Expert takes priority and supplies InstallationPath. Pro's SharedPath is read only when
        ' no Expert version is found, and an empty string comes back when neither version is
        ' found.
        If Not String.IsNullOrEmpty(sExpertVersion) Then
            sAppPath = RegValue(RegistryHive.LocalMachine, REGBASE_EXPERT, "InstallationPath", ErrMsg)
        Else
            Dim sProVersion As String = GetProVersion()
            If Not String.IsNullOrEmpty(sProVersion) Then
                sAppPath = RegValue(RegistryHive.LocalMachine, REGBASE_PRO, "SharedPath", ErrMsg)
            End If
        End If

        Return sAppPath
    End Function

    Public Shared Function GetLogLevel() As Integer
        ' Stays 0 when neither product is found or no LogLevel value is stored.
        Dim nLogLevel As Integer = 0
        Dim ErrMsg As String = ""
        Dim sLogRegBase As String = ""
        Dim sExpertVersion As String = GetExpertVersion()

        If Not String.IsNullOrEmpty(sExpertVersion) Then
            ' The major version becomes a subkey, so version "5.2" is looked up under the Expert
            ' key followed by \5.
            sLogRegBase = "SOFTWARE\TelvoTra\Scan and Sort it Expert\" & sExpertVersion
        Else
            Dim sProVersion As String = GetProVersion()
            If Not String.IsNullOrEmpty(sProVersion) Then
                sLogRegBase = "SOFTWARE\TelvoTra\Scan and Sort it\" & sProVersion
            End If
        End If

        If Not String.IsNullOrEmpty(sLogRegBase) Then
            ' The hive switches to CurrentUser here, unlike the version and path lookups.
            Dim sLogLevel As String = RegValue(RegistryHive.CurrentUser, sLogRegBase, "LogLevel", ErrMsg)
            If Not String.IsNullOrEmpty(sLogLevel) Then
                nLogLevel = CInt(sLogLevel)
            End If
        End If

        Return nLogLevel
    End Function

#Region " RegValue "

    ''' <summary>
    ''' Maps the hive enum to its root key, opens Key read-only and returns ValueName as text. A
    ''' missing key gives an empty string. A missing value makes ToString throw; that exception is
    ''' caught, so an empty string is returned and the exception text is left in ErrInfo.
    ''' </summary>
    Private Shared Function RegValue(ByVal Hive As RegistryHive, ByVal Key As String, ByVal ValueName As String, ByRef ErrInfo As String) As String
        Dim ret As String = ""
        Dim masterkey As RegistryKey

        ErrInfo = ""

        Select Case Hive
            Case RegistryHive.ClassesRoot
                masterkey = Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                masterkey = Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                masterkey = Registry.CurrentUser
            Case RegistryHive.DynData
                masterkey = Registry.DynData
            Case RegistryHive.LocalMachine
                masterkey = Registry.LocalMachine
            Case RegistryHive.PerformanceData
                masterkey = Registry.PerformanceData
            Case RegistryHive.Users
                masterkey = Registry.Users
            ' Any hive not listed falls back to LocalMachine.
            Case Else
                masterkey = Registry.LocalMachine
        End Select

        Try
            Dim NewKey As RegistryKey = masterkey.OpenSubKey(Key)
            If NewKey IsNot Nothing Then
                ret = NewKey.GetValue(ValueName).ToString
                Return ret
            End If
        Catch ex As Exception
            ErrInfo = ex.Message
        Finally
            If ErrInfo <> "" AndAlso ret <> "" Then
                ErrInfo = "No value found for requested registry key"
                ret = ""
            End If
        End Try

        Return ret
    End Function

#End Region

End Class
