Imports TelvoTra.Utils

Public Class CLogTests
    <Fact>
    Public Sub WritesMessagesUpToItsLevelIntoTheAppDataLog()
        Dim appData As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", appData)
        Directory.CreateDirectory(CLog.GetAppDataPath(True))
        Dim log As New CLog("TST", True, 2)
        log.LogMessage(2, "first {0}{n}second", "line")
        log.LogMessage(3, "too detailed")
        Dim lines As String() = File.ReadAllLines(Path.Combine(appData, "Scan and Sort it Expert", "scansort.log"))
        Assert.Equal(2, lines.Length)
        Assert.Matches("^TST \[\d{4}-\d\d-\d\d\] \[\d\d:\d\d:\d\d\]: first line$", lines(0))
        Assert.EndsWith("]: second", lines(1))
        Directory.Delete(appData, True)
    End Sub
End Class
