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

        Assert.Null(New NativeInterop.NativeLibrary(StringTable.fpr(1630937808)).Function064)
    End Sub

    <Fact>
    Public Sub WorkerLogsTheRefusedLicence()
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Path.GetTempPath())
        ' The worker builds a PdfContentAnalyzer, whose shared Log is made on the first one and,
        ' as every Log shares one appender, takes the appender's file. Building one here first
        ' lets the worker's Log, made after it, keep the file.
        Dim analyzer As New PdfContentAnalyzer()
        Dim logFile As String = Path.GetTempFileName()
        Dim worker As New PdfOcrWorker(New TelvoTra.Utils.Log(logFile, 1, "test"))
        Assert.Contains(StringTable.fpr(1630937830) & StringTable.fpr(1630937808), IO.File.ReadAllText(logFile))
    End Sub
End Class
