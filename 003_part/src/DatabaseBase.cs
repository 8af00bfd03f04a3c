using System.Data;

/// <summary>
/// Common base of the program's database wrappers (SqliteDatabase).
/// </summary>
internal abstract class DatabaseBase
{
    internal enum DatabaseState
    {
        None,
        Connected,
    }

    public string ConnectString { get; set; }

    public DatabaseState CurrentState { get; set; }

    public abstract IDbConnection GetConnection();
    public abstract bool TableExists(string tableName);
    public abstract void ReportStatus(Logger log);
    public abstract int ExecuteNonQuery(string sql);
    public abstract IDbCommand CreateCommand(string sql);
    public abstract string GetDatabaseName();
    public abstract IDataReader ExecuteReader(string sql);
    public abstract DatabaseState GetState();
    public abstract void Close();
}
