using System;
using System.Data;
using System.Data.SQLite;

internal sealed class SqliteDatabase : DatabaseBase
{
    private SQLiteConnection _connection;

    internal SqliteDatabase()
    {
        ConnectString = string.Empty;
    }

    internal SqliteDatabase(string connectString)
    {
        ConnectString = connectString;
    }

    public override IDbConnection GetConnection()
    {
        Open();
        return _connection;
    }

    public override bool TableExists(string tableName)
    {
        Open();
        DataRow[] rows = _connection.GetSchema("Tables").Select("TABLE_NAME = '" + tableName + "'");
        if (rows == null || rows.Length <= 0)
        {
            return false;
        }
        return true;
    }

    public override void ReportStatus(Logger log)
    {
        string message = "SQLite Status";
        if (_connection != null)
        {
            message = message + " DataSource : " + _connection.DataSource + @"\n";
            message = message + " State : " + _connection.State.ToString();
        }
        else
        {
            message += " Connection is null";
        }
        log.Write(3, message, new object[0]);
    }

    private bool Open()
    {
        bool opened = false;
        if (_connection == null || _connection.State == ConnectionState.Closed)
        {
            if (ConnectString.Trim().Length != 0)
            {
                try
                {
                    _connection = new SQLiteConnection(ConnectString);
                    _connection.Open();
                    CurrentState = DatabaseBase.DatabaseState.Connected;
                    opened = true;
                }
                catch (Exception)
                {
                    opened = false;
                }
            }
        }
        else
        {
            opened = true;
        }
        return opened;
    }

    private void CloseConnection()
    {
        if (_connection != null && _connection.State != ConnectionState.Closed)
        {
            _connection.Close();
        }
    }

    public override int ExecuteNonQuery(string sql)
    {
        int affected = 0;
        if (Open())
        {
            SQLiteCommand command = new SQLiteCommand(sql, _connection);
            affected = command.ExecuteNonQuery();
        }
        else
        {
            affected = -1;
        }
        return affected;
    }

    public override IDbCommand CreateCommand(string sql)
    {
        SQLiteCommand command = null;
        if (Open())
        {
            command = new SQLiteCommand(sql.ToString(), _connection);
        }
        return command;
    }

    public override string GetDatabaseName()
    {
        string name = string.Empty;
        if (Open())
        {
            name = _connection.Database;
        }
        return name;
    }

    public override IDataReader ExecuteReader(string sql)
    {
        IDataReader reader = null;
        if (Open())
        {
            SQLiteCommand command = new SQLiteCommand(sql, _connection);
            reader = command.ExecuteReader();
        }
        return reader;
    }

    public override DatabaseBase.DatabaseState GetState()
    {
        if (!Open())
        {
            CurrentState = DatabaseBase.DatabaseState.None;
        }
        return CurrentState;
    }

    public override void Close()
    {
        CloseConnection();
    }
}
