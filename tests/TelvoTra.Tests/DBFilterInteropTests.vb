Imports TelvoTra

Public Class DBFilterInteropTests
    <Fact>
    Public Sub ForwardsEachCallAndReturnsTheArchiveClientsAnswer()
        Dim filter As New DBFilterInterop()
        Assert.Equal(0, filter.DeleteFolder("archive", 4))
        Assert.Equal(0, filter.DeleteDocument("archive", 4))
        Assert.Equal(0, filter.RenameDB("archive", "archive2"))
        Assert.True(filter.StopScheduler())
        filter.Disconnect()
        Assert.Equal(1, filter.DeleteDocument("archive2", 5))
    End Sub
End Class
