using System;
using System.Linq;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;

namespace ReSource.Database
{
    /// <summary>
    /// SQL Server database object for use with the IDatabase interface, building on the base
    /// functionality and routines of GenericDB.
    /// </summary>
    public class SQLDB : GenericDB
    {
        /// <summary>
        /// Overrides the connection string...
        /// </summary>
        public override DbConnection Conn
        {
            get { return this._Conn; }
            protected set { this._Conn = (SqlConnection)value; }
        }
        /// <summary>
        /// Holds the connection object for the database.  This is used by the parent class "GenericDB" for standard operations. 
        /// </summary>
        protected SqlConnection _Conn = null;


        /// <summary>
        /// Default Constructor
        /// </summary>
        public SQLDB() { }
        /// <summary>
        /// Constructor method which sets the connection string to sqlConnectString (Ex: Data Source=(local);Initial Catalog=Test;User Id=Test;Password=0000;)
        /// </summary>
        /// <param name="ConnectionString">An ODBC Style Connection String</param>
        public SQLDB(string ConnectionString)
            : base(ConnectionString)
        {
        }
        /// <summary>
        /// Open Database connection, no reason to manually run this method, especially since every
        /// Select, Insert, Update and Delete method already call this method first.
        /// </summary>
        /// <returns>True on Success, or False if database could not be opened</returns>
        protected override bool Open()
        {
            // Verify connection string is OK
            if (!String.IsNullOrEmpty(this.ConnString))
            {
                try
                {
                    // Open SQL Connection
                    this._Conn = new SqlConnection(this.ConnString);
                    this._Conn.Open();
                }
                catch
                {
                    // Disable the connection...
                    this._Conn = null;
                    this.InError = true;
                }
            }
            else
            {
                this.InError = true;
            }

            return (this.InError) ? false : true;
        }
        /// <summary>
        /// Creates a SQL Command object, currently SQL Server is the only type supported.
        /// </summary>
        /// <param name="SQLStatement">The SQL Statement for this SQL Command object to use.</param>
        /// <returns>A SQL Command Object of which you can attach more parameters to as needed.</returns>
        public override DbCommand GetCommand(string SQLStatement)
        {
            SqlCommand temp = new SqlCommand(SQLStatement, this._Conn);

            // Deffault time-out value is way too short for some statements...
            temp.CommandTimeout = 3000;

            return temp;
        }
        /// <summary>
        /// Generates a parameter object that can be later attached to a command.
        /// </summary>
        /// <param name="Name">The name of the parameter passed</param>
        /// <param name="Value">Value of the passed parameter</param>
        /// <returns>A DbParameter from the connection object with the Name and Value applied as desired.</returns>
        public override DbParameter GetParameter(string Name, object Value)
        {
            return new SqlParameter(Name, Value);
        }
        /// <summary>
        /// Reads the tables, columns and primary keys of the SQL Server database into the Schema variable.
        /// </summary>
        public override void BuildSchema() 
        {
            // Placeholder for catching up schema....
            DBTable TempTable = null;
            DBColumn TempCol = null;

            // Open the connection first, as every other operation does
            if (!this.Open())
                return;

            DataTable SQLSchema = this._Conn.GetSchema("Tables");

            foreach (DataRow TempRow in SQLSchema.Rows)
            { 
                // Populate temp SQL row
                string[] SchemaProp = new string[4];
                SchemaProp[0] = (string)TempRow.ItemArray[0];
                SchemaProp[1] = (string)TempRow.ItemArray[1];
                SchemaProp[2] = (string)TempRow.ItemArray[2];

                DataTable SQLColSchema = this._Conn.GetSchema("Columns", SchemaProp);

                TempTable = new DBTable();
                TempTable.Name = (string)TempRow.ItemArray[2];
                this.Schema.Add(TempTable.Name, TempTable);

                foreach (DataRow TempColRow in SQLColSchema.Rows)
                { 
                    // Populate Column Information
                    TempCol = new DBColumn();

                    TempCol.Name = ((string)TempColRow.ItemArray[3]).ToLower();
                    TempCol.ColumnPosition = (TempColRow.ItemArray[4].GetType() == typeof(int)) ? (int)TempColRow.ItemArray[4] : (short)TempColRow.ItemArray[4];

                    if (TempColRow.ItemArray[5].GetType() != System.DBNull.Value.GetType())
                        TempCol.Default = (string)TempColRow.ItemArray[5];

                    if ((string)TempColRow.ItemArray[6] == "YES")
                        TempCol.IsNullable = true;

                    TempCol.Type = (string)TempColRow.ItemArray[7];

                    if (TempColRow.ItemArray[8].GetType() != System.DBNull.Value.GetType())
                    {
                        TempCol.GenericType = DBColumnType.String;
                        TempCol.MaxLength = (TempColRow.ItemArray[8].GetType() == typeof(int)) ? (int)TempColRow.ItemArray[8] : (short)TempColRow.ItemArray[8];
                    }

                    if (TempColRow.ItemArray[11].GetType() != System.DBNull.Value.GetType())
                    {
                        TempCol.GenericType = DBColumnType.Numeric;
                        TempCol.Precision = Convert.ToInt32(TempColRow.ItemArray[10]);
                    }

                    if (TempColRow.ItemArray[13].GetType() != System.DBNull.Value.GetType())
                    {
                        TempCol.GenericType = DBColumnType.DateTime;
                    }

                    if (TempCol.Type == "bit")
                        TempCol.GenericType = DBColumnType.Bit;

                    TempTable.Columns.Add(TempCol.Name, TempCol);
                }

                DataTable SQLIndSchema = this._Conn.GetSchema("IndexColumns", SchemaProp);

                foreach (DataRow TempIndRow in SQLIndSchema.Rows)
                {
                    if (((string)TempIndRow.ItemArray[9]).Substring(0, 3) == "PK_")
                    {
                        TempTable.PrimaryKey.Add((string)TempIndRow.ItemArray[6]);
                    }
                }
            }

            // Shut Down Database Connection
            this.Close();
        }
    }
}
