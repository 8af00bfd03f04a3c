''' <summary>The kinds of database a DatabaseProvider connects to.</summary>
Public Enum DBType
    Access0 = 0
    SQLServer1 = 1
    Sqlite3 = 3
    Oracle4 = 4
End Enum
