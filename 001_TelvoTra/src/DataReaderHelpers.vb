' Reads typed values and binary columns from an IDataReader, given a column ordinal. The scalar
' readers catch exceptions, log them with the ordinal and return a default: an empty string or 0.
' ReadIdList moves the reader itself: it calls Read for each remaining row and collects
' ReadInt32Value from each one. Binary data is either streamed to a file in fixed-size chunks or
' gathered into a byte array, in chunks or in one call.
Imports System.Data.SQLite
Imports System.Data.Common
Imports System.IO

Friend NotInheritable Class DataReaderHelpers

#Region "Read Data"
    Friend Shared Sub WriteBlobToFile(ByVal ordinal As Integer, ByVal r As IDataReader, ByVal fileName As String, ByVal readSize As Integer)
        ' Chunks of readSize bytes are copied until GetBytes returns fewer than readSize. For
        ' example, readSize 4096 on a 10000-byte value writes 4096, then 4096, then the final 1808
        ' after the loop.
        Dim bigBuffer(readSize - 1) As Byte
        Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
            Using bw As New BinaryWriter(fs)
                Dim startIndex As Integer = 0
                Dim retval As Integer = Convert.ToInt32(r.GetBytes(ordinal, startIndex, bigBuffer, 0, readSize))
                Do While (retval = readSize)
                    bw.Write(bigBuffer)
                    bw.Flush()
                    ' startIndex is the field offset used by the next GetBytes call.
                    startIndex += readSize
                    retval = Convert.ToInt32(r.GetBytes(ordinal, startIndex, bigBuffer, 0, readSize))
                Loop
                bw.Write(bigBuffer, 0, retval)
                bw.Flush()
            End Using
        End Using
    End Sub

    Friend Shared Function ReadStringOrEmpty(ByVal ordinal As Integer, ByVal r As IDataReader) As String
        Try
            If Not r.IsDBNull(ordinal) Then
                Return r.GetString(ordinal)
            End If
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631017881), ordinal.ToString, ex.Message)
        End Try

        Return String.Empty
    End Function

    Friend Shared Function ReadInt32Value(ByVal ordinal As Integer, ByVal r As IDataReader) As Integer
        Dim v As Integer = 0
        Try
            If r.GetValue(ordinal) IsNot DBNull.Value Then
                Dim objValue As Object = r.GetValue(ordinal)

                ' Picks a conversion by comparing the runtime type name with two StringTable
                ' entries. Any other type goes through Integer.Parse of its text, so a non-numeric
                ' value throws and 0 is returned.
                Select Case objValue.GetType.ToString
                    Case StringTable.fpr(1631017817)
                        v = Convert.ToInt32(objValue)
                    Case StringTable.fpr(1631017844)
                        v = Convert.ToInt32(Convert.ToBoolean(objValue))
                    Case Else
                        v = Integer.Parse(objValue.ToString)
                End Select
            End If
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631017825), ordinal.ToString, ex.Message)
        End Try

        Return v
    End Function

    Friend Shared Function ReadIdList(ByVal ordinal As Integer, ByVal r As IDataReader) As TelvoTra.Data.Ids
        Dim ids As New TelvoTra.Data.Ids
        Try
            If r IsNot Nothing Then
                ' Uses up every remaining row of the reader. An exception stops the loop, and the
                ' ids gathered so far are returned.
                Do While r.Read
                    ids.Add(ReadInt32Value(ordinal, r))
                Loop
            End If
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631017762), ordinal.ToString, ex.Message)
        End Try
        Return ids
    End Function

    Friend Shared Function ReadBlob(ByVal sdr As IDataReader, ByRef buff() As Byte, ByVal isBigData As Boolean, ByVal ordinal As Integer) As Integer
        Try
            ' Set first so that NULL, or a failure before any read, returns an empty array and a
            ' length of 0.
            buff = New Byte() {}

            If Not sdr.IsDBNull(ordinal) Then
                Dim bufferSize As Integer = 131072
                Dim outByte(bufferSize) As Byte
                Dim msBlob As New MemoryStream

                If isBigData Then
                    Dim startIndex As Integer = 0
                    Dim retval As Integer
                    Do
                        ' Appends 131072-byte chunks to the memory stream. A 300000-byte value
                        ' takes 131072, then 131072, then 37856, and the short chunk ends the
                        ' loop.
                        retval = Convert.ToInt32(sdr.GetBytes(ordinal, startIndex, outByte, 0, bufferSize))
                        startIndex += retval
                        msBlob.Write(outByte, 0, retval)
                    Loop While (retval = bufferSize)

                    buff = msBlob.ToArray
                    msBlob.Dispose()
                Else
                    ' GetBytes with a Nothing buffer returns the field's total length, which sizes
                    ' buff before the single copy.
                    ReDim buff(Convert.ToInt32(sdr.GetBytes(ordinal, 0, Nothing, 0, Integer.MaxValue)) - 1)
                    sdr.GetBytes(ordinal, 0, buff, 0, buff.Length)
                End If
            End If
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631017210), ex.ToString)
        End Try

        ' The return value is the byte count that ends up in buff.
        Return buff.Length
    End Function
#End Region

End Class
