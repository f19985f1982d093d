using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Common;
using System.Data.OleDb;

namespace ReSource.Database
{
    /// <summary>
    /// Supports MS Access connections, the setup of this class is the same as SQLDB so "borrow" from that
    /// when setting things up.
    /// </summary>
    public class AccessDB : GenericDB
    {
        /// <summary>
        /// Overrides the connection string...
        /// </summary>
        public override DbConnection Conn
        {
            get { return _Conn; }
            protected set
            {
                this._Conn = (OleDbConnection)value;
            }
        }
        /// <summary>
        /// Holds the connection object for the database.  This is used by the parent class "GenericDB" for standard operations. 
        /// </summary>
        protected OleDbConnection _Conn = null;

        /// <summary>
        /// Default Constructor
        /// </summary>
        public AccessDB() { }
        /// <summary>
        /// Constructor method which sets the connection string to sqlConnectString (Ex: Data Source=(local);Initial Catalog=Test;User Id=Test;Password=0000;)
        /// </summary>
        /// <param name="ConnectionString">An ODBC Style Connection String</param>
        public AccessDB(string ConnectionString)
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
                    this.Conn = new OleDbConnection(this.ConnString);
                    this.Conn.Open();
                }
                catch
                {
                    // Disable the connection...
                    this.Conn = null;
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
        /// Creates an OleDb Command object for the Access database.
        /// </summary>
        /// <param name="SQLStatement">The SQL Statement for this SQL Command object to use.</param>
        /// <returns>A SQL Command Object of which you can attach more parameters to as needed.</returns>
        public override DbCommand GetCommand(string SQLStatement)
        {
            OleDbCommand temp = new OleDbCommand(SQLStatement, _Conn);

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
            return new OleDbParameter(Name, Value ?? DBNull.Value);
        }

        public override int Insert(string Table, SerializableDictionary<string, object> Values)
        {
            // Check if we're using dates, Access is JET.OLEDB all over and
            // requires "#" template for dates...
            int iToReturn = 0;

            if (Values != null && Values.Count > 0)
            {
                // Check if we have a date headed our way
                bool bHaveDate = false;
                foreach (object checkValue in Values.Values)
                {
                    if (checkValue is System.DateTime)
                    {
                        bHaveDate = true;
                        break;
                    }
                }

                // Need to write special SQL inserts, convert date times into their appropriate JetOLeDB date,
                // write a SQL Command object and pass commands on.
                if (bHaveDate)
                {
                    if (!this.ReadOnly && Table.Length > 0 && this.Open())
                    {
                        // Build Statement from Values
                        List<DbParameter> Params = new List<DbParameter>();
                        string Columns = "", Data = "";

                        // Add parameters and correct values for Insert statement
                        foreach (KeyValuePair<string, object> TempKeyValue in Values)
                        {
                            Columns += TempKeyValue.Key + ",";

                            if (!(TempKeyValue.Value is System.DateTime))
                            {
                                Data += this.ParameterCharacter + TempKeyValue.Key + ",";

                                // Store parameter for use in Command
                                Params.Add(this.GetParameter(TempKeyValue.Key, TempKeyValue.Value));
                            }
                            else
                            {
                                Data += "#" + ((DateTime)TempKeyValue.Value).ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) + "#,";
                            }
                        }

                        // Remove last comma added
                        if (Values.Count > 0)
                        {
                            Columns = Columns.Substring(0, Columns.Length - 1);
                            Data = Data.Substring(0, Data.Length - 1);

                            string SQLStatement = "INSERT INTO " + Table + "(" + Columns + ") VALUES(" + Data + ")";

                            // Build Command
                            DbCommand SQLCmd = this.GetCommand(SQLStatement);

                            // Attach Commands
                            foreach (DbParameter TempParam in Params)
                            {
                                SQLCmd.Parameters.Add(TempParam);
                            }

                            // Save Last Statement for Debugging and Error Handling
                            this.LastStatement = SQLStatement;

                            try
                            {
                                iToReturn = SQLCmd.ExecuteNonQuery();
                            }
                            catch (Exception Ex)
                            {
                                // Keep the error for the caller, who sees no rows affected
                                this._Errors.Add(Ex.Message);
                                iToReturn = 0;
                            }

                            SQLCmd.Dispose();
                        }

                        // Shut Down Database Connection
                        this.Close();
                    }
                }
                else
                {
                    // Handover to original method....
                    iToReturn = base.Insert(Table, Values);
                }
                
            }

            return iToReturn;
        }

        public override int Update(string Table, SerializableDictionary<string, object> Values, string Where)
        {
            int iToReturn = 0;

            if (Values != null && Values.Count > 0)
            {
                // Check if we have a date headed our way
                bool bHaveDate = false;
                foreach (object checkValue in Values.Values)
                {
                    if (checkValue is System.DateTime)
                    {
                        bHaveDate = true;
                        break;
                    }
                }

                // Need to write special SQL inserts, convert date times into their appropriate JetOLeDB date,
                // write a SQL Command object and pass commands on.
                if (bHaveDate)
                {
                    if (!this.ReadOnly && Table.Length > 0 && this.Open())
                    {
                        // Build Statement from Values
                        List<DbParameter> Params = new List<DbParameter>();
                        string SQLStatement = "UPDATE " + Table + " SET ";

                        // Loop through values for parameters and SQL command
                        foreach (KeyValuePair<string, object> TempKeyValue in Values)
                        {
                            if (!(TempKeyValue.Value is System.DateTime))
                            {
                                SQLStatement += TempKeyValue.Key + "=" + this.ParameterCharacter + TempKeyValue.Key + ",";

                                // Store parameter for use in Command
                                Params.Add(this.GetParameter(TempKeyValue.Key, TempKeyValue.Value));
                            }
                            else
                            {
                                SQLStatement += TempKeyValue.Key + "= #" + ((DateTime)TempKeyValue.Value).ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) + "#,";
                            }
                        }

                        // Remove last comma added
                        if (Values.Count > 0)
                        {
                            SQLStatement = SQLStatement.Substring(0, SQLStatement.Length - 1);

                            if (Where.Length > 0)
                            {
                                SQLStatement += " WHERE " + Where;
                            }

                            // Build Command
                            DbCommand SQLCmd = this.GetCommand(SQLStatement);

                            // Attach Commands
                            foreach (DbParameter TempParam in Params)
                            {
                                SQLCmd.Parameters.Add(TempParam);
                            }

                            // Save Last Statement for Debugging and Error Handling
                            this.LastStatement = SQLStatement;

                            try
                            {
                                iToReturn = SQLCmd.ExecuteNonQuery();
                            }
                            catch (Exception Ex)
                            {
                                // Keep the error for the caller, who sees no rows affected
                                this._Errors.Add(Ex.Message);
                                iToReturn = 0;
                            }

                            SQLCmd.Dispose();
                        }

                        // Shut Down Database Connection
                        this.Close();
                    }
                }
                else
                {
                    // Punt to another method....
                    iToReturn = base.Update(Table, Values, Where);
                }
            }

            return iToReturn;
        }
    }
}
