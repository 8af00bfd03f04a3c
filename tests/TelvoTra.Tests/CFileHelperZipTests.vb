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
    End Sub
End Class
