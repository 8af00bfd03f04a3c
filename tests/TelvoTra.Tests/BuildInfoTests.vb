Public Class BuildInfoTests
    <Fact>
    Public Sub VersionStringHoldsVersionAndLinkDate()
        Dim v As Version = GetType(CommonUtils).Assembly.GetName().Version
        Dim s As String = BuildInfo.GetVersionString()
        Assert.StartsWith(v.ToString() & " ", s)
        ' The link time stamp is the build's time, so it lies within the last days.
        Assert.True(Math.Abs((BuildInfo.BuildDate() - Date.Now).TotalDays) < 3, s)
    End Sub
End Class
