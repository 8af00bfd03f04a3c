Namespace TelvoTra

    ''' <summary>
    ''' Reads the application licence lock columns of a user row.
    ''' </summary>
    Public NotInheritable Class FlagParser

        ''' <summary>
        ''' sFlags lists the lock checks to skip for the user, comma-separated: "IP" (the address
        ''' the licence is locked to) and "MAC" (the network card).
        ''' </summary>
        Public Shared Sub GetIgnoreAppLockDetails(ByVal sFlags As String, ByVal sUserName As String, ByRef bIgnoreIpAddress As Boolean, ByRef bIgnoreMacAddress As Boolean)
            bIgnoreIpAddress = False
            bIgnoreMacAddress = False
            For Each sFlag As String In sFlags.Split(","c)
                Select Case sFlag.Trim().ToUpperInvariant()
                    Case "IP"
                        bIgnoreIpAddress = True
                    Case "MAC"
                        bIgnoreMacAddress = True
                End Select
            Next
            AppLog2.Log.LogMessage(3, "App lock of '{0}': ignore IP {1}, ignore MAC {2}", sUserName, bIgnoreIpAddress, bIgnoreMacAddress)
        End Sub

        ''' <summary>
        ''' sLock is the host that holds the user's application licence, empty when none does.
        ''' </summary>
        Public Shared Sub GetAppLicenseLockDetails(ByVal sUserName As String, ByVal sLock As String, ByRef bIsLocked As Boolean, ByRef sHostName As String)
            sHostName = sLock.Trim()
            bIsLocked = sHostName.Length > 0
            AppLog2.Log.LogMessage(3, "App licence of '{0}' locked: {1} {2}", sUserName, bIsLocked, sHostName)
        End Sub

    End Class

End Namespace
