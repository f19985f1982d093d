using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Common;
using System.Data;

namespace ReSource.Database
{
    /// <summary>
    /// Designed to generate SQL statements and keep track of variables and where clauses used to return
    /// information from the database.  Implements simultaneous SELECT forms as well.
    /// </summary>
    public class ManagedSelect
    {

        protected SerializableDictionary<string, object> _Parameters = new SerializableDictionary<string, object>();

        /// <summary>
        /// Currenty Query's Parameter Values
        /// </summary>
        public object this[string Index]
        {
            get
            {
                return this._Parameters[Index];
            }
            set
            {
                this._Parameters[Index] = value;
            }
        }

        protected int _Limit;
        /// <summary>
        /// Limits the number of rows returned by System, if set to 0, TOP is not used in the SQL statement.
        /// Setting this value to less than zero (0) will be ignored
        /// </summary>
        public int Limit
        {
            get
            {
                return this._Limit;
            }
            set
            {
                if (value >= 0)
                    this._Limit = value;
            }
        }
        /// <summary>
        /// What you want to select, default of * implies you want to use a request like: "Select * From ..."
        /// </summary>
        public string What { get; set; }
        /// <summary>
        /// The primary table of which to base your query of.
        /// </summary>
        public string From { get; set; }
        /// <summary>
        /// The where clause to request. Do not use "Where" in the string as this is automatically added, only "x=y AND z=t".
        /// 
        /// Also, can be used to reference parameter objects if used "@PARAMNAME".
        /// </summary>
        public string Where { get; set; }
        /// <summary>
        /// Determines if there are any grouping results to place into the SQL Statement, default is empty
        /// </summary>
        public string Group { get; set; }
        /// <summary>
        /// Determines if there are any ORDER BY clauses, default empty.
        /// </summary>
        public string Order { get; set; }
        /// <summary>
        /// If set, will override all five methods above to output the SQL request directly to the database.
        /// </summary>
        public string PreBuiltStatement { get; set; }
        /// <summary>
        /// If set, will override any SQL generator statements and simply request the "From" request with the 
        /// newly created parameters as an actual stored procedure request.
        /// </summary>
        public string StoredProcedure { get; set; }

        /// <summary>
        /// Default Constructor, initializes everything to defaults....
        /// </summary>
        public ManagedSelect() : this("") { }
        /// <summary>
        /// Constructor where you can preset the table to work with...
        /// </summary>
        /// <param name="NewFrom"></param>
        public ManagedSelect(string NewFrom) : this(NewFrom, "") { }
        /// <summary>
        /// Constructor where you can preset a table and where clause to work with
        /// </summary>
        /// <param name="NewFrom"></param>
        /// <param name="NewWhere"></param>
        public ManagedSelect(string NewFrom, string NewWhere) : this(NewFrom, NewWhere, "") { }
        /// <summary>
        /// Constrcutor where you can preset a table, where, and order clause to work with
        /// </summary>
        /// <param name="NewFrom"></param>
        /// <param name="NewWhere"></param>
        /// <param name="NewOrder"></param>
        public ManagedSelect(string NewFrom, string NewWhere, string NewOrder)
        {
            this.What = "*";
            this.From = NewFrom;
            this.Where = NewWhere;
            this.Group = "";
            this.Order = NewOrder;
            this.PreBuiltStatement = "";
            this.StoredProcedure = "";
        }
        /// <summary>
        /// Returns the SQL Statement composed of all settings in the ManagedSelect object.
        /// The returned statement can be used as: db.SelectStart(MS.BuildStatement())
        /// </summary>
        /// <returns>An SQL Statment based on the values in this object.</returns>
        public string BuildStatement()
        {
            // Setup variable to return...
            string toReturn = "";

            // Check if we have a prebuilt statement request...
            if (this.PreBuiltStatement.Length > 0)
            {
                toReturn = this.PreBuiltStatement;
            }
            else if (this.StoredProcedure.Length > 0)
            {
                toReturn = this.StoredProcedure;
            }
            else
            {
                // Check that we can properly build....
                if (this.From.Length > 0)
                {
                    // Should we include a top statement?
                    string strTop = "";
                    if (this._Limit > 0)
                        strTop = "TOP " + this._Limit.ToString() + " ";

                    // Verify we have a table structure to work with, and what wer equesting...
                    toReturn = "SELECT " + strTop + this.What + " FROM " + this.From;

                    // If we have a where cluase, add it in...
                    if (this.Where.Length > 0)
                        toReturn += " WHERE " + this.Where;

                    // Check if we have a grouping set in place
                    if (this.Group.Length > 0)
                        toReturn += " GROUP BY " + this.Group;

                    // Check if we have an order by clause
                    if (this.Order.Length > 0)
                        toReturn += " ORDER BY " + this.Order;
                }
            }

            // Return statement...
            return toReturn;
        }

        public DbCommand BuildCommand(IDatabase Source)
        {
            DbCommand toReturn = Source.GetCommand(this.BuildStatement());

            if (StoredProcedure.Length > 0)
            {
                toReturn.CommandType = CommandType.StoredProcedure;
            }

            // Attach any parameters needed...
            if (this._Parameters.Count > 0)
            {
                foreach (KeyValuePair<string, object> TempKeyValue in this._Parameters)
                {
                    // Not all database connections support key string parameters
                    // if not, we need to reference ParameterCharacter instead
                    if (Source.UseParameterKeyString)
                        toReturn.Parameters.Add(Source.GetParameter(TempKeyValue.Key, TempKeyValue.Value));
                    else
                        toReturn.Parameters.Add(Source.GetParameter(Source.ParameterCharacter, TempKeyValue.Value));
                }
            }

            return toReturn;
        }

        /// <summary>
        /// Supports building a simple statement like:
        ///   string sqlTest = ManagedSelect.Simple("tablename");
        ///   
        /// is the same as:
        ///   string sqlTest = "Select * From TableName";
        /// </summary>
        public static string Simple(string NewFrom)
        {
            return "SELECT * FROM " + NewFrom;
        }
        /// <summary>
        /// Supports building a simple statement with a WHERE clause like:
        ///   string sqlTest = ManagedSelect.Simple("tablename", "UserID=2");
        ///   
        /// is the same as:
        ///   string sqlTest = "Select * From TableName Where UserID=2";
        /// </summary>
        public static string Simple(string NewFrom, string NewWhere)
        {
            return "SELECT * FROM " + NewFrom + " WHERE " + NewWhere;
        }
        /// <summary>
        /// Supports building a simple statement with a WHERE clause like:
        ///   string sqlTest = ManagedSelect.SimpleWhere("tablename", "UserID=2");
        ///   
        /// is the same as:
        ///   string sqlTest = "Select * From TableName Where UserID=2";
        /// </summary>
        public static string SimpleWhere(string NewFrom, string NewWhere)
        {
            return Simple(NewFrom, NewWhere);
        }
    }
}
