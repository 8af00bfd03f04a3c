Namespace TelvoTra.Utils
Public Class Encryption
    Public Shared Function DecryptA(ByVal btA() As Byte) As Byte()
        ' Reverses EncryptA for an array of the same length. The seed is 73 plus the upper bound,
        ' and each byte subtracts the previous plaintext byte (the seed for the first) and 3 ×
        ' index. The double Mod keeps results in 0..255, since VB Mod keeps a negative sign; for
        ' example, {18, 208} with seed 74 gives 18 − 74 = −56 → 200, then 208 − 200 − 3 = 5.
        Dim btOldPwd As Integer = 73 + UBound(btA)
        Dim i As Integer
        Dim btTemp() As Byte

        ReDim btTemp(btA.GetUpperBound(0))

        For i = 0 To btA.GetUpperBound(0)
            btTemp(i) = Convert.ToByte(((btA(i) - btOldPwd - (i * 3)) Mod &H100 + &H100) Mod &H100)
            btOldPwd = btTemp(i)
        Next

        Return btTemp
    End Function

    ''' <summary>
    ''' Each output adds the previous plaintext byte (for the first, the seed of 73 plus the upper
    ''' bound) and 3 × index, modulo 256, so every output depends on the byte before it. For
    ''' example, {200, 5} gives 274 mod 256 = 18, then 5 + 200 + 3 = 208. An empty array returns an
    ''' empty array.
    ''' </summary>
    Public Shared Function EncryptA(ByVal btA() As Byte) As Byte()
        Dim btOut() As Byte
        Dim btNewPwd As Integer
        Dim i As Integer

        ReDim btOut(btA.GetUpperBound(0))
        btNewPwd = 73 + btA.GetUpperBound(0)

        For i = 0 To UBound(btA)
            btOut(i) = Convert.ToByte((btA(i) + btNewPwd + (i * 3)) Mod &H100)
            btNewPwd = btA(i)
        Next

        Return btOut
    End Function

    Public Shared Function DecryptBWithDefaultPassword(ByVal sHex As String) As String

        ' Decrypts sHex with a fixed built-in key and reads the result as ASCII text.
        Dim btPwd() As Byte = System.Text.Encoding.ASCII.GetBytes("DEFAULT_PASSWORD_PLACEHOLDER")
        Dim btData() As Byte
        btData = Encryption.DecryptB(sHex, btPwd)
        Return System.Text.Encoding.ASCII.GetString(btData)

    End Function


    Public Shared Function DecryptB(ByVal sHex As String, ByVal btPwd As Byte()) As Byte()
        Dim btTemp() As Byte = {}
        ' Input rejected by ContentMatcher.IsHexString yields an empty array.
        If Not ContentMatcher.IsHexString(sHex) Then
            Return btTemp
        End If

        Dim i As Integer
        Dim nDecChar As Integer
        Dim nPwdChar As Integer
        Dim nPwdCount As Integer = 0
        Dim nIndex As Integer = 0

        ' Parses two hex digits at a time, starting at 1 because Mid is 1-based, and XORs each
        ' byte with the key, cycling through it. For example, "4A" with key {&H0F} gives &H45.
        For i = 1 To sHex.Length Step 2
            nPwdChar = btPwd(nPwdCount)
            nPwdCount += 1

            If nPwdCount > UBound(btPwd) Then nPwdCount = 0
            nDecChar = CInt(Val("&H" + Mid(sHex, i, 2)))
            nDecChar = nPwdChar Xor nDecChar

            ReDim Preserve btTemp(nIndex)
            btTemp(nIndex) = CByte(nDecChar)
            nIndex += 1
        Next

        Return btTemp
    End Function

    Public Shared Function EncryptB(ByVal btData() As Byte, ByVal btPwd() As Byte) As String
        Dim btTemp() As Byte = New Byte(0) {}
        Dim nPwdCount As Integer = 0
        Dim nDataChar As Integer
        Dim nPwdChar As Integer
        Dim nDecChar As Integer
        Dim i As Integer

        ' Applies the same cycling-key XOR, then returns the bytes as hex so DecryptB can reverse
        ' it.
        For i = 0 To UBound(btData)
            nPwdChar = btPwd(nPwdCount)
            nPwdCount += 1
            If nPwdCount > UBound(btPwd) Then nPwdCount = 0
            nDataChar = btData(i)
            nDecChar = nPwdChar Xor nDataChar
            ReDim Preserve btTemp(i)
            btTemp(i) = CByte(nDecChar)
        Next

        Return BytesToHex(btTemp)
    End Function


    'convert data to string
    Public Shared Function BytesToHex(ByVal btA() As Byte) As String
        Dim sHex As String = String.Empty
        Dim sTemp As String

        Dim i As Integer

        For i = 0 To UBound(btA)
            ' Each byte becomes exactly two uppercase hex digits, with a leading zero below &H10
            ' (10 gives "0A"), so DecryptB can split the text into fixed pairs.
            sTemp = IIf(btA(i) < &H10, "0" + Hex(btA(i)).ToString, Hex(btA(i))).ToString
            sHex = sHex + sTemp

        Next
        Return sHex
    End Function

End Class

End Namespace
