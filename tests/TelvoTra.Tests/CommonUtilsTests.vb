Imports System.Collections.Generic

Public Class CommonUtilsTests
    Private Shared Function NewFolder() As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    <Fact>
    Public Sub FileAndFolderNamesAvoidExistingOnes()
        Dim sDir As String = NewFolder()
        Dim sFile As String = Path.Combine(sDir, "scan.pdf")
        Assert.Equal(sFile, CommonUtils.UniqueFileName(sFile))
        File.WriteAllText(sFile, "x")
        Dim sOther As String = CommonUtils.UniqueFileName(sFile, True)
        Assert.NotEqual(sFile, sOther)
        Assert.Equal(sDir, Path.GetDirectoryName(sOther))
        Assert.Equal(".pdf", Path.GetExtension(sOther))
        Assert.NotEqual(sDir, CommonUtils.UniqueDirectoryName(sDir))
        Dim sTemp As String = CommonUtils.GetTempFileName(sDir, "page", ".tif")
        Assert.Equal(sDir, Path.GetDirectoryName(sTemp))
        Assert.Equal("page.tif", Path.GetFileName(sTemp))
        Assert.Equal("a_b", CommonUtils.ValidateFileName("a/b"))
        Assert.True(CommonUtils.TryDelete(sFile))
        Assert.False(File.Exists(sFile))
        Assert.True(CommonUtils.TryDelete(sFile))
        Directory.Delete(sDir, True)
    End Sub

    <Fact>
    Public Sub ConvertsValuesWithoutThrowing()
        Assert.Equal(New Date(2021, 3, 9), CommonUtils.IsoDateToDate("20210309"))
        Assert.Equal(42, CommonUtils.SafeInt("42"))
        Assert.Equal(0, CommonUtils.SafeInt("4.2"))
        Assert.Equal(0, CommonUtils.SafeInt(Nothing))
        Assert.Equal("", CommonUtils.EStr(Nothing))
        Assert.Equal("7", CommonUtils.EStr(7))
    End Sub

    <Fact>
    Public Sub CommandLineSplitsQuotesAndFindsOptions()
        Dim cl As New CommonUtils.CommandLine("--db 'my file.db' --quiet")
        Assert.Equal(New List(Of String) From {"--db", "my file.db", "", "--quiet"}, cl.Values)
        Assert.True(cl.HasArgument("quiet"))
        Assert.False(cl.HasArgument("Quiet"))
        Assert.Equal("my file.db", cl.GetParameter("db"))
        Assert.Equal("", cl.GetParameter("quiet"))
        Assert.Equal("--db my file.db  --quiet", cl.ToString())
    End Sub
End Class
