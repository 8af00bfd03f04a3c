Imports TelvoTra.Utils

Public Class LogTests
    <Fact>
    Public Sub LogWritesFormattedLinesAtOrAboveItsLevel()
        Dim sFile As String = Path.GetTempFileName()
        Dim l As New TelvoTra.Utils.Log(sFile, 2, "TEST")
        l.LogMessage(2, "{0} pages in {1}", 3, "a.pdf")
        l.LogMessage(3, "hidden at level 2")
        Dim sText As String = File.ReadAllText(sFile)
        Assert.Contains("TEST: 3 pages in a.pdf", sText)
        Assert.DoesNotContain("hidden", sText)
        l.LogLevel = 0
        File.Delete(sFile)
    End Sub

    <Fact>
    Public Sub DiagnosticLogWritesToTheAppLogFile()
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Path.GetTempPath())
        Dim dl As New DiagnosticLog("NClassifier", "classifier-test.log")
        Assert.Equal(Path.Combine(CLog.GetAppDataPath(False), "classifier-test.log"), dl.LogFile)
        dl.LogFile = Path.GetTempFileName()
        dl.LogLevel = 2
        dl.Log(2, "Words loaded: {0}", 12)
        dl.Log(3, "not at level 2")
        Dim sText As String = File.ReadAllText(dl.LogFile)
        Assert.Contains("NClassifier [", sText)
        Assert.Contains("Words loaded: 12", sText)
        Assert.DoesNotContain("not at", sText)
        File.Delete(dl.LogFile)
    End Sub
End Class
