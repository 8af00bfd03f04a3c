Imports System.Collections.Generic
Imports System.Reflection
Imports System.Security.Cryptography

''' <summary>
''' Part 001's TelvoTra.Utils.CFileHelper shares its full name with part 002's, so it is reached
''' through its own assembly.
''' </summary>
Public Class CFileHelperTests
    Private ReadOnly m_type As Type = GetType(CommonUtils).Assembly.GetType("TelvoTra.Utils.CFileHelper", True)
    Private ReadOnly m_percentages As New List(Of Integer)
    Private m_bCancel As Boolean

    Public Sub New()
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Path.GetTempPath())
    End Sub

    Private Function Run(ByVal target As Object, ByVal sName As String, ByVal ParamArray args() As Object) As Object
        Dim m As MethodInfo = m_type.GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Sub OnProgress(ByVal nPercentage As Integer, ByRef bCancel As Boolean)
        m_percentages.Add(nPercentage)
        bCancel = m_bCancel
    End Sub

    <Fact>
    Public Sub PathsAndTempFoldersSitUnderTheAppDataFolder()
        Assert.Equal(Path.Combine("base", "sub"), Run(Nothing, "CombinePath", "base", Path.DirectorySeparatorChar & "sub"))
        Dim sTemp As String = CStr(Run(Nothing, "GetTempDirectory"))
        Assert.Equal(TelvoTra.Utils.AppLog.GetAppDataPath(), Path.GetDirectoryName(sTemp))
        Dim sSub As String = CStr(Run(Nothing, "CreateTempSubdirectory", "HL"))
        Assert.True(Directory.Exists(sSub))
        Assert.StartsWith(Path.Combine(sTemp, "HL"), sSub)
        Dim sFile As String = Path.Combine(sSub, "page.png")
        File.WriteAllText(sFile, "x")
        Run(Nothing, "DeleteTempFile", sFile)
        Assert.False(Directory.Exists(sSub))
        Assert.ThrowsAny(Of Exception)(Sub() Run(Nothing, "DeleteTempFile", Path.Combine(Path.GetTempPath(), "elsewhere.png")))
        Assert.Equal("a_b", Run(Nothing, "SanitizeFileName", "a/b", "_"))
    End Sub

    <Fact>
    Public Sub ArchivePacksEachFileWithItsMD5AndStopsOnCancel()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sDir)
        Dim big(10239) As Byte
        Call New Random(1).NextBytes(big)
        Dim small() As Byte = Text.Encoding.ASCII.GetBytes("last file")
        File.WriteAllBytes(Path.Combine(sDir, "a.bin"), big)
        File.WriteAllBytes(Path.Combine(sDir, "b.txt"), small)
        Dim files() As String = {Path.Combine(sDir, "a.bin"), Nothing, Path.Combine(sDir, "b.txt")}
        Dim sArchive As String = Path.Combine(sDir, "backup.dbb")

        Dim helper As Object = Activator.CreateInstance(m_type)
        Dim ev As EventInfo = m_type.GetEvent("BackupProgess")
        ev.AddEventHandler(helper, [Delegate].CreateDelegate(ev.EventHandlerType, Me, "OnProgress"))

        Assert.True(CBool(Run(helper, "CreateArchive", sArchive, files)))
        Assert.Equal(New Integer() {50, 100, 100}, m_percentages.ToArray())
        Dim packed() As Byte = File.ReadAllBytes(sArchive)
        Dim tail() As Byte = small.Concat(MD5.Create().ComputeHash(small)).ToArray()
        Assert.Equal(tail, packed.Skip(packed.Length - tail.Length).ToArray())
        Assert.True(packed.Length > big.Length + tail.Length + 16)

        m_bCancel = True
        File.Delete(sArchive)
        Assert.False(CBool(Run(helper, "CreateArchive", sArchive, files)))
        Assert.False(File.Exists(sArchive))
        Directory.Delete(sDir, True)
    End Sub

    ''' <summary>
    ''' One file in the layout the restores read: count, name field (UTF-8, 255 bytes), length
    ''' field (hex, 10 bytes), the data and its MD5.
    ''' </summary>
    Private Shared Function Pack(ByVal sName As String, ByVal data() As Byte, ByVal hash() As Byte) As Byte()
        Return Text.Encoding.ASCII.GetBytes("1  ").Concat(Text.Encoding.UTF8.GetBytes(sName.PadRight(255)).Take(255)) _
            .Concat(Text.Encoding.ASCII.GetBytes(Hex(data.Length).PadRight(10))).Concat(data).Concat(hash).ToArray()
    End Function

    <Fact>
    Public Sub ARestoreKeepsANonAsciiNameAndLeavesNoFileBehindWhenItsHashFailsOrItIsCancelled()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sDir)
        Dim data(9999) As Byte
        Call New Random(2).NextBytes(data)
        Dim sArchive As String = Path.Combine(sDir, "backup.dbb")
        Dim sName As String = "Seite " & ChrW(&HE4) & ".bin"
        Dim helper As Object = Activator.CreateInstance(m_type)
        Dim ev As EventInfo = m_type.GetEvent("BackupProgess")
        ev.AddEventHandler(helper, [Delegate].CreateDelegate(ev.EventHandlerType, Me, "OnProgress"))

        File.WriteAllBytes(sArchive, Pack(sName, data, New Byte(15) {}))
        Assert.Equal(String.Empty, Run(helper, "ExtractArchive", "x_", sArchive, sDir))
        Run(helper, "ExtractArchiveEntry", "v", sArchive, sDir, String.Empty)
        Assert.Equal({sArchive}, Directory.GetFiles(sDir))

        File.WriteAllBytes(sArchive, Pack(sName, data, MD5.Create().ComputeHash(data)))
        m_bCancel = True
        Run(helper, "ExtractArchive", "x_", sArchive, sDir)
        Run(helper, "ExtractArchiveEntry", "v", sArchive, sDir, String.Empty)
        Assert.Equal({sArchive}, Directory.GetFiles(sDir))

        m_bCancel = False
        Run(helper, "ExtractArchive", "x_", sArchive, sDir)
        Assert.Equal(data, File.ReadAllBytes(Path.Combine(sDir, "x_" & sName)))
        Directory.Delete(sDir, True)
    End Sub
End Class
