Public Class NativeApiTests
    ' The toolkit's file name is a hidden string, so no library answers it: loading stops there.
    <Fact>
    Public Sub SessionOnTheToolkitLoadsNothingAndRefusesTheLicence()
        Dim session As New NativeApi.LibrarySession(StringTable.fpr(1630937808))
        Assert.Equal(0, session.bjy(StringTable.fpr(1630937798)))

        Dim functions As New NativeApi.ExternalFunctions(StringTable.fpr(1630937808))
        Assert.Equal(IntPtr.Zero, functions.LibraryHandle)
        Assert.Null(functions.Export070)
        functions.bii()
    End Sub

    <Fact>
    Public Sub InteropSessionOnTheToolkitBindsNothing()
        Dim library As New NativeInterop.NativeLibrary(StringTable.fpr(1630937808))
        Assert.Null(library.Function064)
        library.ReleaseLibrary()
        Dim session As New NativeInterop.LibrarySession(StringTable.fpr(1630937808))
    End Sub

    <Fact>
    Public Sub WorkerLogsTheRefusedLicence()
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Path.GetTempPath())
        Dim analyzer As New PdfContentAnalyzer()
        Dim logFile As String = Path.GetTempFileName()
        Dim worker As New PdfOcrWorker(New TelvoTra.Utils.Log(logFile, 1, "test"))
        Assert.Contains(StringTable.fpr(1630937830) & StringTable.fpr(1630937808), IO.File.ReadAllText(logFile))
    End Sub
End Class
