Imports TelvoTra.Utils

Public Class IconExtractionTests
    <Fact>
    Public Sub ExtractsFileAndShellIconsInBothSizes()
        Dim sFile As String = Path.GetTempFileName()
        Dim large As System.Drawing.Image = IconExtraction.GetAssociatedIcon(sFile, True, API.IconTypes.Large)
        Assert.Equal(32, large.Width)
        Assert.Equal(16, IconExtraction.GetAssociatedIcon(sFile, False, API.IconTypes.Small).Width)
        Assert.Equal(16, IconExtraction.ExtractIconFromFile(sFile, 0, API.IconTypes.Small).Height)
        Assert.Null(IconExtraction.ExtractIconFromFile(sFile, 1, API.IconTypes.Large))
        Assert.Equal(1, IconExtraction.GetIconCount(sFile))
        Assert.Equal(0, IconExtraction.GetIconCount(sFile & ".missing"))
        Assert.Equal(32, IconExtraction.GetShellIcon(0, API.IconTypes.Large).Width)
        Assert.Equal(16, IconExtraction.GetAssociatedIcon(sFile & ".missing", False, API.IconTypes.Small).Width)
        File.Delete(sFile)
    End Sub
End Class
