Imports Microsoft.Win32
Imports TelvoTra.Utils

Public Class CODBCDatabaseTests
    <Fact>
    Public Sub RunsStatementsOnTheConnectStringStoredForTheUser()
        Dim file As String = Path.GetTempFileName()
        Dim keyPath As String = CODBCDatabase.REG_KEYBASE_EXP_HKCU & "\" & CODBCDatabase.SCANSORT_VERSION
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(keyPath)
            key.SetValue("Connect", "Driver=SQLite3;Database=" & file & ";")
        End Using
        Try
            Dim db As ACDatabase = New CODBCDatabase(CODBCDatabase.GetConnectStringSenS())
            Assert.Equal(ACDatabase.enuDBType.dbtSQLite, db.GetDBType())
            db.Execute("CREATE TABLE t (id INTEGER, name TEXT)")
            Assert.Equal(1, db.Execute("INSERT INTO t VALUES (7, 'seven')"))
            Using reader As IDataReader = db.GetDataReader("SELECT name FROM t WHERE id = 7")
                Assert.True(reader.Read())
                Assert.Equal("seven", reader.GetString(0))
            End Using
            Assert.Equal(1, CInt(db.GetCommand("SELECT COUNT(*) FROM t").ExecuteScalar()))
            db.Close()
        Finally
            Registry.CurrentUser.DeleteSubKey(keyPath, False)
            IO.File.Delete(file)
        End Try
    End Sub
End Class
