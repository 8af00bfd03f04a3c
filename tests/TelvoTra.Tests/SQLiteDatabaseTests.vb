Imports TelvoTra.Utils

Public Class SQLiteDatabaseTests
    <Fact>
    Public Sub CreatesInsertsAndSelectsThroughTheBaseClass()
        Dim file As String = Path.GetTempFileName()
        Dim db As ACDatabase = New SQLiteDatabase("Data Source=" & file)
        Assert.Equal(ACDatabase.enuDBType.dbtSQLite, db.GetDBType())
        db.Execute("CREATE TABLE t (id INTEGER, name TEXT)")
        Assert.Equal(1, db.Execute("INSERT INTO t VALUES (7, 'seven')"))
        Using reader As IDataReader = db.GetDataReader("SELECT name FROM t WHERE id = 7")
            Assert.True(reader.Read())
            Assert.Equal("seven", reader.GetString(0))
        End Using
        db.Close()
        IO.File.Delete(file)
    End Sub
End Class
