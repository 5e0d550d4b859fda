// Stand-in for System.Data.OleDb and the Jet provider, which Mono lacks. A connection opens the
// Jet file named by its Data Source as a SQLite database, through Mono.Data.Sqlite, and fails
// like Jet when that file does not exist; Provider and the Jet password are ignored.
// Its types are declared in the global namespace, which takes precedence over Mono's
// System.Data.OleDb, so the callers' using and Imports lines stay as they are.
using System;
using System.Data;
using System.Data.Common;
using Mono.Data.Sqlite;

public class OleDbConnection : IDisposable
{
    internal readonly SqliteConnection Inner = new SqliteConnection();
    public string ConnectionString { get; set; }
    public ConnectionState State { get { return Inner.State; } }

    public void Open()
    {
        var jet = new DbConnectionStringBuilder { ConnectionString = ConnectionString };
        // Backslashes become slashes, as MONO_IOMAP treats the Visual Basic file calls.
        string path = ((string)jet["Data Source"]).Replace('\\', '/');
        Inner.ConnectionString = new SqliteConnectionStringBuilder { DataSource = path, FailIfMissing = true }.ToString();
        Inner.Open();
    }

    public void Close() { Inner.Close(); }
    public void Dispose() { Inner.Dispose(); }
    public OleDbCommand CreateCommand() { return new OleDbCommand { Inner = Inner.CreateCommand() }; }
}

public class OleDbCommand : IDisposable
{
    internal SqliteCommand Inner = new SqliteCommand();
    public string CommandText { get { return Inner.CommandText; } set { Inner.CommandText = value; } }
    public OleDbParameterCollection Parameters { get { return new OleDbParameterCollection { Inner = Inner.Parameters }; } }
    public OleDbDataReader ExecuteReader() { return new OleDbDataReader { Inner = Inner.ExecuteReader() }; }
    public int ExecuteNonQuery() { return Inner.ExecuteNonQuery(); }
    public void Dispose() { Inner.Dispose(); }
}

public class OleDbParameterCollection
{
    internal SqliteParameterCollection Inner;
    // SQLite binds the '?' placeholders by position, as OleDb does, whatever the name.
    public void AddWithValue(string name, object value) { Inner.AddWithValue(name, value); }
}

public class OleDbDataReader
{
    internal SqliteDataReader Inner;
    public bool Read() { return Inner.Read(); }
    public object this[string name] { get { return Inner[name]; } }
    public void Close() { Inner.Close(); }
}

public class OleDbDataAdapter : IDisposable
{
    internal readonly SqliteDataAdapter Inner = new SqliteDataAdapter();
    public OleDbDataAdapter() { }
    public OleDbDataAdapter(string sql, OleDbConnection connection)
    {
        Inner.SelectCommand = connection.CreateCommand().Inner;
        Inner.SelectCommand.CommandText = sql;
    }
    public OleDbCommand SelectCommand { set { Inner.SelectCommand = value.Inner; } }
    public OleDbCommand UpdateCommand { set { Inner.UpdateCommand = value.Inner; } }
    public MissingSchemaAction MissingSchemaAction { set { Inner.MissingSchemaAction = value; } }
    public LoadOption FillLoadOption { set { Inner.FillLoadOption = value; } }
    public int Fill(DataTable table) { return Inner.Fill(table); }
    public int Update(DataTable table) { return Inner.Update(table); }
    public void Dispose() { Inner.Dispose(); }
}

public class OleDbCommandBuilder
{
    readonly SqliteCommandBuilder Inner;
    public OleDbCommandBuilder(OleDbDataAdapter adapter) { Inner = new SqliteCommandBuilder(adapter.Inner); }
    public OleDbCommand GetUpdateCommand() { return new OleDbCommand { Inner = Inner.GetUpdateCommand() }; }
}
