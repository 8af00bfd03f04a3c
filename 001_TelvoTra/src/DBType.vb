''' <summary>The kinds of database a DatabaseProvider connects to.</summary>
Public Enum DBType
    Access = 0
    SQLServer = 1
    Sqlite = 3
    Oracle = 4
End Enum
