// Stand-in for the OLE DB provider and the Access (Jet) engine, which can't be had here (Mono's
// System.Data.OleDb throws NotImplementedException). It holds just the members that frm_edit and
// DAL call and hands their work on to SQLite through Mono.Data.Sqlite, which takes the same SQL.
// The data file is the connection string's Data Source, |DataDirectory| expanded; as with Jet, a
// missing file fails to open instead of being made.
using System.Data.Common;
using System.IO;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public class OleDbConnection
    {
        internal readonly SqliteConnection Sqlite;

        public OleDbConnection(string connectionString)
        {
            string source = (string)new DbConnectionStringBuilder { ConnectionString = connectionString }["Data Source"];
            string directory = (AppDomain.CurrentDomain.GetData("DataDirectory") as string) ?? AppDomain.CurrentDomain.BaseDirectory;
            source = source.Replace("|DataDirectory|", directory + "/").Replace('\\', '/');
            this.Sqlite = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = source, FailIfMissing = true }.ToString());
        }

        public void Open()
        {
            this.Sqlite.Open();
        }

        public void Close()
        {
            this.Sqlite.Close();
        }
    }

    public class OleDbCommand
    {
        internal readonly SqliteCommand Sqlite;

        public OleDbCommand(string cmdText, OleDbConnection connection)
        {
            this.Sqlite = new SqliteCommand(cmdText, connection.Sqlite);
        }

        public SqliteParameterCollection Parameters
        {
            get { return this.Sqlite.Parameters; }
        }

        public OleDbDataReader ExecuteReader()
        {
            return new OleDbDataReader(this.Sqlite.ExecuteReader());
        }

        public int ExecuteNonQuery()
        {
            return this.Sqlite.ExecuteNonQuery();
        }
    }

    public class OleDbDataReader
    {
        private readonly SqliteDataReader reader;

        internal OleDbDataReader(SqliteDataReader reader)
        {
            this.reader = reader;
        }

        public bool Read()
        {
            return this.reader.Read();
        }

        public object this[string name]
        {
            get { return this.reader[name]; }
        }
    }

    public class OleDbDataAdapter
    {
        private readonly OleDbCommand selectCommand;

        public OleDbDataAdapter(OleDbCommand selectCommand)
        {
            this.selectCommand = selectCommand;
        }

        public int Fill(DataTable dataTable)
        {
            return new SqliteDataAdapter(this.selectCommand.Sqlite).Fill(dataTable);
        }
    }
}
