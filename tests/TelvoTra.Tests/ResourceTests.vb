Imports System.Resources
Imports TelvoTra.Utils

Public Class ResourceTests
    <Fact>
    Public Sub ReadsStringsFromTheResourceFileInTheGivenFolder()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Using writer As New ResourceWriter(Path.Combine(dir, "Telvotra.resources"))
            writer.AddResource("Greeting", "Hello")
        End Using
        Dim res As New Resource(dir, Nothing)
        Assert.Equal("Hello", res.GetString("Greeting"))
        Directory.Delete(dir, True)
    End Sub
End Class
