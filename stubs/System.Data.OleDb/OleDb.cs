// Stand-in for System.Data.OleDb (System.Data.dll) as 049 F_Sido.btnDataCreate_Click uses it to write the
// guidance-record export database ("microsoft.jet.oledb.4.0"). Mono's OleDb throws NotImplementedException on
// Open and when finalized, and no Jet engine exists here. This replacement keeps the called members only and
// runs the same SQL on the file through SQLite: the shipped template (GL.Path.P_KikanHenkanPass) is an SQLite
// file holding the tables M_CLASS and D_SIDO_HENKAN, so the exported ".mdb" is an SQLite database.
// The connection string's "data source" names the file; its Jet password is not applied (SQLite has no codec here).
// Compiled into PRJSido itself (its Compile item): a type declared in the project's own source takes precedence
// over System.Data's type of the same name (warning CS0436), so the given lines stay as written.
using System;
using System.Data.SQLite;

namespace System.Data.OleDb
{
    /// <summary>Connection to the export file (SQLite underneath).</summary>
    public sealed class OleDbConnection : IDisposable
    {
        private readonly SQLiteConnection _conn;

        public OleDbConnection(string connectionString)
        {
            string file = null;
            foreach (string part in connectionString.Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq > 0 && string.Equals(part.Substring(0, eq).Trim(), "data source", StringComparison.OrdinalIgnoreCase))
                {
                    file = part.Substring(eq + 1).Trim();
                }
            }
            if (string.IsNullOrEmpty(file)) throw new ArgumentException("data source がありません。", "connectionString");
            _conn = new SQLiteConnection(new SQLiteConnectionStringBuilder { DataSource = file, FailIfMissing = true }.ConnectionString);
        }

        public void Open() { _conn.Open(); }

        public OleDbTransaction BeginTransaction() { return new OleDbTransaction(_conn.BeginTransaction()); }

        public OleDbCommand CreateCommand() { return new OleDbCommand(_conn.CreateCommand()); }

        public void Close() { _conn.Close(); }

        public void Dispose() { _conn.Dispose(); }
    }

    /// <summary>Transaction over the export file.</summary>
    public sealed class OleDbTransaction : IDisposable
    {
        internal readonly SQLiteTransaction Inner;

        internal OleDbTransaction(SQLiteTransaction trn) { Inner = trn; }

        public void Commit() { Inner.Commit(); }

        public void Rollback() { Inner.Rollback(); }

        public void Dispose() { Inner.Dispose(); }
    }

    /// <summary>SQL command on the export file.</summary>
    public sealed class OleDbCommand : IDisposable
    {
        private readonly SQLiteCommand _cmd;

        internal OleDbCommand(SQLiteCommand cmd) { _cmd = cmd; }

        public string CommandText
        {
            get { return _cmd.CommandText; }
            set { _cmd.CommandText = value; }
        }

        public OleDbTransaction Transaction
        {
            set { _cmd.Transaction = value == null ? null : value.Inner; }
        }

        public int ExecuteNonQuery() { return _cmd.ExecuteNonQuery(); }

        public void Dispose() { _cmd.Dispose(); }
    }
}
