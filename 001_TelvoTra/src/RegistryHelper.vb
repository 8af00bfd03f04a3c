''' <summary>
''' Part 001's view of the product's registry settings (part 002's RegistrySettings).
''' </summary>
Public NotInheritable Class RegistryHelper
    ''' <summary>"WebServices" when the Expert edition is installed, otherwise empty.</summary>
    Public Shared Function GetProductEdition() As String
        If String.IsNullOrEmpty(TelvoTra.Utils.RegistrySettings.GetExpertVersion()) Then Return String.Empty
        Return "WebServices"
    End Function

    ''' <summary>The log level set for the current user (0 to 3).</summary>
    Public Shared Function GetLogLevel() As Integer
        Return TelvoTra.Utils.RegistrySettings.GetLogLevel()
    End Function

    ''' <summary>
    ''' The Expert edition's activation: no code is made here, so the edition stays locked.
    ''' </summary>
    Public Shared Function BuildAuthCode(ByVal bRenew As Boolean, ByVal sRequest As String) As String
        Return String.Empty
    End Function
End Class
