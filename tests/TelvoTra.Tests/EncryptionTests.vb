Imports System.Text
Imports TelvoTra.Utils

Public Class EncryptionTests
    <Fact>
    Public Sub EncryptADecryptARoundTripsLongData()
        Dim data(20000) As Byte
        For i As Integer = 0 To data.Length - 1
            data(i) = CByte((i * 7) Mod 256)
        Next
        Dim coded() As Byte = Encryption.EncryptA(data)
        Assert.NotEqual(data, coded)
        Assert.Equal(data, Encryption.DecryptA(coded))
    End Sub

    <Fact>
    Public Sub EncryptBGivesHexThatDecryptBReverses()
        Dim pwd() As Byte = Encoding.ASCII.GetBytes("key")
        Dim sHex As String = Encryption.EncryptB(Encoding.ASCII.GetBytes("Hello"), pwd)
        Assert.Equal("230015070A", sHex)
        Assert.Equal("Hello", Encoding.ASCII.GetString(Encryption.DecryptB(sHex, pwd)))
        Assert.Empty(Encryption.DecryptB("zz", pwd))
        Assert.Equal("000AFF", Encryption.BytesToHex(New Byte() {0, 10, 255}))
        Dim sDefault As String = Encryption.EncryptB(Encoding.ASCII.GetBytes("secret"), Encoding.ASCII.GetBytes("DEFAULT_PASSWORD_PLACEHOLDER"))
        Assert.Equal("secret", Encryption.DecryptBWithDefaultPassword(sDefault))
    End Sub
End Class
