' Reports the program's version and build time for display. GetVersionString joins the four
' version numbers with the build date. AssemblyVersion and BuildDate each fill a shared cache from
' the executing assembly on first use, so later calls reuse the stored value instead of reflecting
' again or rereading the file in ReadLinkerTimestamp.
Imports System
Imports System.IO

Friend NotInheritable Class BuildInfo
    ''' <summary>
    ''' Each cache starts empty and is filled by the first call of its accessor; nothing resets it
    ''' afterwards.
    ''' </summary>
    Private Shared assemblyCache As System.Reflection.Assembly = Nothing
    Private Shared versionCache As System.Version = Nothing
    Private Shared buildDateCache As Nullable(Of DateTime) = Nothing

    Public Shared Function GetVersionString() As String
        Dim versionText As String = BuildInfo.AssemblyVersion.Major & "." & BuildInfo.AssemblyVersion.Minor & "." & BuildInfo.AssemblyVersion.Build & "." & BuildInfo.AssemblyVersion.Revision
        versionText += " " & FormatDateTime(BuildInfo.BuildDate)
        Return versionText
    End Function

    Public Shared Function ExecutingAssembly() As System.Reflection.Assembly
        If BuildInfo.assemblyCache Is Nothing Then
            BuildInfo.assemblyCache = System.Reflection.Assembly.GetExecutingAssembly
        End If
        Return BuildInfo.assemblyCache
    End Function

    Public Shared Function AssemblyVersion() As System.Version
        If BuildInfo.versionCache Is Nothing Then
            BuildInfo.versionCache = BuildInfo.ExecutingAssembly.GetName.Version
        End If
        Return BuildInfo.versionCache
    End Function

    Public Shared Function BuildDate() As DateTime
        If Not BuildInfo.buildDateCache.HasValue Then
            BuildInfo.buildDateCache = BuildInfo.ReadLinkerTimestamp(BuildInfo.ExecutingAssembly.Location)
        End If
        ' The Nullable converts to DateTime here; it always holds a value by this point because
        ' the branch above fills it.
        Return BuildInfo.buildDateCache
    End Function

    Private Shared Function ReadLinkerTimestamp(ByVal assPath As String) As DateTime
        ' The PE header's offset is the 32-bit field at nPeHeaderOffset (60), and the time stamp
        ' lies nTimestampOffset (8) past it. For example, if that field is 128, the seconds are
        ' read at 136.
        Dim nPeHeaderOffset As Integer = 60
        Dim nTimestampOffset As Integer = 8
        ' Only the first 2048 bytes are read, so the header offset read at 60, plus 8, plus the 4
        ' bytes of the time stamp must lie inside this buffer, or BitConverter throws.
        Dim lvBuffer As Byte() = New Byte(2047) {}
        Dim strm As System.IO.FileStream = Nothing
        Try
            strm = New System.IO.FileStream(assPath, IO.FileMode.Open, IO.FileAccess.Read)
            strm.Read(lvBuffer, 0, 2048)
        Finally
            If strm IsNot Nothing Then strm.Close()
        End Try
        Dim lvFileTime = New DateTime(1970, 1, 1, 0, 0, 0)
        ' The linker time stamp is a count of seconds since the Unix epoch in UTC.
        lvFileTime = lvFileTime.AddSeconds(BitConverter.ToInt32(lvBuffer, BitConverter.ToInt32(lvBuffer, nPeHeaderOffset) + nTimestampOffset))
        ' Shifts to local time by the whole hours of the UTC offset in effect at that moment; any
        ' minutes in the offset are not added.
        Return lvFileTime.AddHours(TimeZone.CurrentTimeZone.GetUtcOffset(lvFileTime).Hours)
    End Function
End Class
