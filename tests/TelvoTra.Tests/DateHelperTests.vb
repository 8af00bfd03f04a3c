Imports System.Windows.Forms
Imports TelvoTra.Data

Public Class DateHelperTests
    <Fact>
    Public Sub FormatsParsesAndChecksEightDigitDates()
        Dim d As New Date(2020, 2, 29)
        Assert.Equal("20200229", DateHelper.FormatDate(d))
        Assert.Equal(d, DateHelper.ParseDate(DateHelper.FormatDate(d)))
        Assert.Equal(DateHelper.FormatDate(d), DateHelper.NormalizeDate(d.ToString()))
        Assert.True(DateHelper.IsValidDate("20201231"))
        Assert.False(DateHelper.IsValidDate("20201331"))
        Assert.False(DateHelper.IsValidDate("2020123"))
        Assert.False(DateHelper.IsValidDate(Nothing))
    End Sub

    <Fact>
    Public Sub ParseDateFallsBackToNowOnBadInput()
        Assert.True(Math.Abs((DateHelper.ParseDate("2020x1") - Date.Now).TotalMinutes) < 1)
    End Sub

    <Fact>
    Public Sub CodeValidatorAcceptsLettersAndDigitsOnly()
        Assert.True(CodeValidator.IsValidCode("ab12CD"))
        Assert.False(CodeValidator.IsValidCode("ab-12"))
        Assert.False(CodeValidator.IsValidCode(""))
        Assert.False(CodeValidator.IsValidCode(Nothing))
    End Sub

    <Fact>
    Public Sub IdsSortIntersectAndJoin()
        Dim a As Ids = Ids.FromArray(New Integer() {7, 1, 5, 3, 2, 2})
        Dim b As Ids = Ids.FromArray(New Integer() {5, 2, 3, 4})
        Assert.Equal("2,3,5", Ids.Intersect(a, b).ToString())
        Assert.Equal("1,2,2,3,5,7", a.ToString())
        a.Sort(SortOrder.Descending)
        b.Sort(SortOrder.Descending)
        Assert.Equal("7,5,3,2,2,1", a.ToString())
        Assert.Equal("5,3,2", Ids.Intersect(a, b, SortOrder.Descending).ToString())
        Assert.Equal("", New Ids().ToString())
        Dim ro As New Ids(True)
        Assert.Throws(Of Exception)(Sub() ro.Add(1))
    End Sub
End Class
