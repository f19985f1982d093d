using System;
using System.Data.Common;
using System.Data.Odbc;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using ReSource.Database;

namespace ReSource.Tests
{
	/// <summary>
	/// Test helper: an AccessDB over ODBC in place of OleDb (which Mono lacks), on a new SQLite file,
	/// so AccessDB's and GenericDB's own statements run against a real database. Like Access, the
	/// driver binds parameters by position: each @Name becomes a ? marker; a #date# is a text literal.
	/// </summary>
	class OdbcDB : AccessDB
	{
		protected new OdbcConnection _Conn;

		public OdbcDB(string ConnectionString) : base(ConnectionString) { }

		/// <summary>SQLite's ODBC driver, looked for as stubs/jetodbc/build.sh does, on any architecture.</summary>
		static readonly string SQLiteDriver = Directory.GetDirectories("/usr/lib").Append("/usr/lib")
			.Select(Dir => Path.Combine(Dir, "odbc", "libsqlite3odbc.so")).First(System.IO.File.Exists);

		public static OdbcDB NewFile(params string[] CreateStatements)
		{
			string File = Path.Combine(Path.GetTempPath(), "resource-tests-" + Guid.NewGuid().ToString("N") + ".db");
			OdbcDB Db = new OdbcDB("Driver=" + SQLiteDriver + ";Database=" + File);
			foreach (string Create in CreateStatements)
				Db.InsertUpdateDelete(Create);
			return Db;
		}

		public override DbConnection Conn
		{
			get { return _Conn; }
			protected set { _Conn = (OdbcConnection)value; }
		}

		protected override bool Open()
		{
			try
			{
				Conn = new OdbcConnection(ConnString);
				Conn.Open();
			}
			catch
			{
				Conn = null;
				InError = true;
			}
			return !InError;
		}

		public override DbCommand GetCommand(string SQLStatement)
		{
			return new OdbcCommand(Regex.Replace(Regex.Replace(SQLStatement, @"@\w+", "?"), "#([^#]*)#", "'$1'"), _Conn);
		}

		public override DbParameter GetParameter(string Name, object Value)
		{
			return new OdbcParameter(Name, Value ?? DBNull.Value);
		}
	}
}
