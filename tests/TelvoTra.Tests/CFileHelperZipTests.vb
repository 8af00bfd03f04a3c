Imports System.IO.Compression
Imports System.Reflection
Imports TelvoTra.Utils

Public Class CFileHelperZipTests
    <Fact>
    Public Sub PacksTwoFilesAndExtractsThemWithTheName()
        Dim src As String = CFileHelper002.GetRsTempRandomDirectory()
        Dim dest As String = CFileHelper002.GetRsTempRandomDirectory()
        Dim a As String = Path.Combine(src, "a.txt")
        Dim b As String = Path.Combine(src, "b.bin")
        File.WriteAllText(a, "first file")
        Dim data(9999) As Byte
        For i As Integer = 0 To data.Length - 1
            data(i) = CByte(i Mod 251)
        Next
        File.WriteAllBytes(b, data)
        Dim archive As String = Path.Combine(src, "pack.gz")

        Assert.True(CFileHelper002.CompressFiles(archive, New String() {a, b}))
        Assert.Equal("b.bin", CFileHelper002.ExtractZipFile("x_", archive, dest))
        Assert.Equal("first file", File.ReadAllText(Path.Combine(dest, "x_a.txt")))
        Assert.Equal(data, File.ReadAllBytes(Path.Combine(dest, "x_b.bin")))

        ' DeflateStream on .NET Framework may return fewer bytes than asked before the stream
        ' ends; this one hands out at most 100 bytes a read, in headers and bodies alike.
        Dim extract As MethodInfo = CFileHelper002.GetType().GetMethod("ExtractFileFromArchive", BindingFlags.Instance Or BindingFlags.NonPublic)
        Using fs As FileStream = File.OpenRead(archive)
            Using gz As New ShortReadGZipStream(fs)
                gz.Read(New Byte(2) {}, 0, 3)
                Dim args As Object() = {"y_", gz, dest, Activator.CreateInstance(extract.GetParameters()(3).ParameterType), False}
                Assert.Equal("a.txt", extract.Invoke(CFileHelper002, args))
                Assert.Equal("b.bin", extract.Invoke(CFileHelper002, args))
            End Using
        End Using
        Assert.Equal("first file", File.ReadAllText(Path.Combine(dest, "y_a.txt")))
        Assert.Equal(data, File.ReadAllBytes(Path.Combine(dest, "y_b.bin")))
    End Sub

    Private Class ShortReadGZipStream
        Inherits GZipStream

        Public Sub New(ByVal stream As Stream)
            MyBase.New(stream, CompressionMode.Decompress)
        End Sub

        Public Overrides Function Read(ByVal array As Byte(), ByVal offset As Integer, ByVal count As Integer) As Integer
            Return MyBase.Read(array, offset, Math.Min(count, 100))
        End Function
    End Class
End Class
