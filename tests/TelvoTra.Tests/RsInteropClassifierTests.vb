Imports System.Threading
Imports TelvoTra.RsInterop

Public Class RsInteropClassifierTests
    Implements IDisposable

    Private ReadOnly service As ClassifierService
    Private ReadOnly client As RsInteropClassifier

    Public Sub New()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", folder)
        service = New ClassifierService(Path.Combine(folder, "archive.db"))
        service.Start()
        client = New RsInteropClassifier()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        client.UnloadClassifier()
        service.Stop()
    End Sub

    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        While Not condition() AndAlso sw.ElapsedMilliseconds < 10000
            Thread.Sleep(50)
        End While
        Return condition()
    End Function

    <Fact>
    Public Sub TeachesAndClassifiesAPageThroughTheService()
        Dim progress As New List(Of Integer)
        AddHandler client.ClassificationProgress, Sub(n) progress.Add(n)
        Assert.True(client.Connect())
        Assert.Equal(1, client.GetClassifierState)
        Assert.True(client.SetClassifiable(7, True))
        Assert.True(client.SetClassifiable(3, True))
        Assert.Equal(1, client.IsClassifiable(7))
        Assert.Equal(0, client.IsClassifiable(9))
        client.TeachPage(12, "3")
        client.TeachPage(12, "7")
        client.TeachPage(12, "7")
        client.TeachPage(13, "9")
        Assert.Equal("7,3;", client.ClassifyPage(12, "*"))
        Assert.Equal(";", client.ClassifyPage(13, "*"))
        Assert.Equal("3;", client.ClassifyPage(12, "3"))
        Assert.Equal(100, client.GetPercentageDone)
        Assert.Contains(100, progress)
        Assert.True(client.RenameDB("archive", "archive2"))
        Assert.False(client.RenameDB("archive", "archive3"))
        client.Disconnect()
        Assert.Equal(0, client.GetClassifierState)
        client.LanguageAndCodepage = "040704B0"
        Assert.Equal("de-DE", client.LanguageAndCodepage)
    End Sub

    <Fact>
    Public Sub CancelEndsTheWaitForTheResult()
        Dim started As New ManualResetEvent(False)
        AddHandler client.ClassificationProgress, Sub(n) started.Set()
        Assert.True(client.Connect())
        For Each category As String In New String() {"1", "2", "3", "4", "5"}
            client.TeachPage(12, category)
            client.SetClassifiable(CInt(category), True)
        Next
        Dim result As String = Nothing
        Dim classify As New Thread(Sub() result = client.ClassifyPage(12, "*"))
        classify.Start()
        Assert.True(started.WaitOne(10000))
        client.CancelClassify()
        Assert.True(classify.Join(10000))
        Assert.Equal(String.Empty, result)
        Assert.True(client.GetPercentageDone < 100)
    End Sub

    <Fact>
    Public Sub OverlappingClassifyCallsEachGetTheirOwnPagesResult()
        Dim started As New ManualResetEvent(False)
        AddHandler client.ClassificationProgress, Sub(n) started.Set()
        Assert.True(client.Connect())
        client.TeachPage(12, "7")
        client.TeachPage(13, "9")
        client.SetClassifiable(7, True)
        client.SetClassifiable(9, True)
        Dim first As String = Nothing
        Dim second As String = Nothing
        Dim firstCall As New Thread(Sub() first = client.ClassifyPage(12, "*"))
        firstCall.Start()
        Assert.True(started.WaitOne(10000))
        ' The second call starts while the first waits for its result.
        Dim secondCall As New Thread(Sub() second = client.ClassifyPage(13, "*"))
        secondCall.Start()
        Assert.True(firstCall.Join(10000))
        Assert.True(secondCall.Join(10000))
        Assert.Equal("7;", first)
        Assert.Equal("9;", second)
    End Sub

    <Fact>
    Public Sub StartsTheSchedulerAndTheServiceStopsIt()
        Dim folder As String = TelvoTra.Utils.AppLog.GetLogFilePathDirectory()
        Directory.CreateDirectory(folder)
        ' Installed under the program's file name, with its extension.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "scheduler"), Path.Combine(folder, "scheduler.exe"))
        Assert.False(client.IsSchedulerRunning())
        client.StartScheduler(True, 1234)
        Assert.True(WaitFor(Function() client.IsSchedulerRunning() AndAlso File.Exists(Path.Combine(folder, "scheduler.run"))))
        Assert.Equal("True;1234", File.ReadAllText(Path.Combine(folder, "scheduler.run")).Trim())
        client.StopScheduler()
        Assert.True(WaitFor(Function() Not client.IsSchedulerRunning()))
    End Sub
End Class
