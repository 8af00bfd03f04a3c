Imports TelvoTra.Utils

Public Class ProgressDataTests
    <Fact>
    Public Sub CountsStepsAndPagesAsPercentages()
        Dim data As New ProgressData()
        data.Maximum = 4
        data.Progress()
        data.Progress()
        data.Progress()
        Assert.Equal(75, data.Percentage)
        data.Progress()
        data.Progress()
        Assert.Equal(100, data.Percentage)
        data.NextPage()
        data.NextPage()
        Assert.Equal(2, data.PageIndex)
        Assert.Equal(2, data.PageTotal)
    End Sub

    <Fact>
    Public Sub AcceptsOnlyEightDigitIsoDates()
        Assert.True(DateUtils.IsValidISODate("20240315"))
        Assert.False(DateUtils.IsValidISODate("2024-03-15"))
        Assert.False(DateUtils.IsValidISODate("20241315"))
        Assert.False(DateUtils.IsValidISODate(Nothing))
    End Sub
End Class
