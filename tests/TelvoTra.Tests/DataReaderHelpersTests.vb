Imports System.Data.SQLite

Public Class DataReaderHelpersTests
    <Fact>
    Public Sub ReadsValuesIdsAndBlobsFromSQLite()
        Dim sBlobFile As String = Path.GetTempFileName()
        Dim blob(300000) As Byte
        For i As Integer = 0 To blob.Length - 1
            blob(i) = CByte(i Mod 251)
        Next
        Using conn As New SQLiteConnection("Data Source=:memory:")
            conn.Open()
            Using cmd As New SQLiteCommand("CREATE TABLE t (id INTEGER, name TEXT, data BLOB); INSERT INTO t VALUES (3, NULL, @b); INSERT INTO t VALUES (8, 'eight', NULL);", conn)
                cmd.Parameters.AddWithValue("@b", blob)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SQLiteCommand("SELECT id, name, data FROM t ORDER BY id", conn), r As IDataReader = cmd.ExecuteReader()
                Assert.True(r.Read())
                Assert.Equal(3, DataReaderHelpers.ReadInt32Value(0, r))
                Assert.Equal("", DataReaderHelpers.ReadStringOrEmpty(1, r))
                Dim buff() As Byte = Nothing
                Assert.Equal(blob.Length, DataReaderHelpers.ReadBlob(r, buff, True, 2))
                Assert.Equal(blob, buff)
                Assert.Equal(blob.Length, DataReaderHelpers.ReadBlob(r, buff, False, 2))
                Assert.Equal(blob, buff)
                DataReaderHelpers.WriteBlobToFile(2, r, sBlobFile, 4096)
                Assert.Equal(blob, File.ReadAllBytes(sBlobFile))
                Assert.True(r.Read())
                Assert.Equal("eight", DataReaderHelpers.ReadStringOrEmpty(1, r))
                Assert.Equal(0, DataReaderHelpers.ReadBlob(r, buff, True, 2))
            End Using
            Using cmd As New SQLiteCommand("SELECT id FROM t ORDER BY id DESC", conn), r As IDataReader = cmd.ExecuteReader()
                Assert.Equal("8,3", DataReaderHelpers.ReadIdList(0, r).ToString())
            End Using
        End Using
        File.Delete(sBlobFile)
    End Sub
End Class
