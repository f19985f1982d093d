using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.Common;

namespace ReSource.Database
{
    /// <summary>
    /// Generic database object for use with the IDatabase interface.  It provides some base
    /// functionality and routines that can be expanded on to provide database specific features.
    /// </summary>
    public abstract class GenericDB : IDatabase, IService
    {
        /// <summary>
        /// Keeps track of the reader results while going through a select statement
        /// </summary>
        protected DbDataReader _Reader;
        /// <summary>
        /// Gets or sets the connection object, cast down to DbConnection. Required by the IDatabase interface.
        /// </summary>
        public abstract DbConnection Conn { get; protected set; }
        /// <summary>
        /// Attempts opening the database based on the connecting string for use.
        /// Allows for code to use this method, but return the dervied class' connection
        /// object.
        /// </summary>
        /// <returns></returns>
        protected abstract bool Open();
        /// <summary>
        /// Returns a DbCommand object from the SQLStatement value passed.
        /// Because the returned type is different, the object is a little more
        /// anonymous, but should allow for complete independancy and the use
        /// interface IDatabase that's not dependant on the linked language.
        /// </summary>
        /// <param name="SQLStatement">The SQL Statement to prepare your command object with</param>
        /// <returns></returns>
        public abstract DbCommand GetCommand(string SQLStatement);
        /// <summary>
        /// Get a parameter object so that parameters can be passed to the command object.  Since
        /// you can't totally extend DbParameter (because many of it get's methods are set to internal
        /// instead of protected or public).  However, because linking the command object to the connection
        /// object is not very feasible (as time is wasted doing so) it's easier to have the connection
        /// object generate parameter objects.
        /// </summary>
        /// <param name="Name">The name of the parameter (Ex: for SQL, without the @ symbol)</param>
        /// <param name="Value">The value of the parameter</param>
        /// <returns>A DbParameter of which you can attach to a DbCommand object (or a command once created)</returns>
        public abstract DbParameter GetParameter(string Name, object Value);
        /// <summary>
        /// Holds the parameter character for the particular flavor of the IDatawase interface.
        /// Defaults to "@" but subclasses may override this.  Setting this value to NULL will
        /// translate this storage to an empty string ("")
        /// </summary>
        protected string _ParameterCharacter = "@";
        /// <summary>
        /// Stores the parameter character (such as "@" in Sql Server or ":" in Oracle)
        /// for buildling SQL strings.  Defaults to "@".
        /// </summary>
        public virtual string ParameterCharacter { 
            get
            {
                return _ParameterCharacter;
            }
            set
            {
                _ParameterCharacter = (value == null ? "" : value);
            }
        }
        /// <summary>
        /// Stores a communication string to tell the database that we want to reference the
        /// parameter object for value (if true) or reference ParameterCharacter (if false).
        /// </summary>
        /// <remarks>
        /// Very useful for Access as the OleDbCommand object does not support parameters passed by name
        /// </remarks>
        public virtual bool UseParameterKeyString { 
            get
            {
                return true;
            } 
        }
        /// <summary>
        /// Determines if the database connection is in error or not
        /// </summary>
        public bool InError { get; set; }
        /// <summary>
        /// Stores the database server connection string in
        /// </summary>
        protected string _ConnectionString = "";
        /// <summary>
        /// Gets or sets the database connection string. Setting this will
        /// reset InError to correct for a valid connect string.  Setting
        /// to NULL will translate this to an empty string ("")
        /// </summary>
        public string ConnString { 
            get
            {
                return _ConnectionString;
            }
            set
            {
                _ConnectionString = (value == null ? "" : value);
                InError = (_ConnectionString == "" ? true : false);
            }
        }
        /// <summary>
        /// Gets or sets the last SQL statement used for debugging purposes
        /// </summary>
        public string LastStatement { get; protected set; }
        /// <summary>
        /// Determines whether or not the database should be permitted to write
        /// or changes to the database.  Often used if you want to test things
        /// without actually making changes.
        /// </summary>
        public bool ReadOnly { get; set; }
        /// <summary>
        /// Stores errors during database events
        /// </summary>
        protected List<string> _Errors = new List<string>();
        /// <summary>
        /// Allows access to the list of database errors encountered.
        /// </summary>
        public List<string> Errors { 
            get
            {
                return _Errors;
            } 
        }
        /// <summary>
        /// Allows access to the last database error encountered.
        /// </summary>
        public string LastError
        {
            get
            {
                return _Errors.LastOrDefault();
            }
        }


        protected int _DefaultStartingID = 10000;


        /// <summary>
        /// Default constructor, doesn't do anything.
        /// </summary>
        public GenericDB() : this("") { }
        /// <summary>
        /// Constructor designed to allow the setting of a connection string.
        /// </summary>
        /// <param name="ConnectionString"></param>
        public GenericDB(string ConnectionString)
        {
            this.ConnString = ConnectionString;
            this.Schema = new Dictionary<string, DBTable>();
        }
        /// <summary>
        /// Called when closing the database, so that clean up can take place.
        /// Can be overridden when needed, but should still be called via base.Close().
        /// </summary>
        protected virtual void Close()
        {
            if (this._Reader != null)
            {
                this._Reader.Close();
                this._Reader = null;
            }

            if (this.Conn != null)
            {
                this.Conn.Close();
                this.Conn = null;
            }

            // Reset Error Messages / Warnings, if one exists
            // we should store that their might be an error, so it can be played with at a high level.
            this.ConnString = this.ConnString;
        }
        /// <summary>
        /// Determines if there is an active select statement, useful for determining if we should
        /// call Close() as well.
        /// </summary>
        public bool SelectActive { get { return (this._Reader != null && !this._Reader.IsClosed); } }
        /// <summary>
        /// Starts a select statement going for a database, useful for performing long select statements
        /// when you can't have all results in memory at the same time (due to output size).
        /// 
        /// You call "SelectNext" in the future to get the next row from the SQL statement sent to SelectStart
        /// until there is no more is available (in which case the NULL is returned from SelectNext)
        /// 
        /// SelectStart will always return true, unless it can't open the database connection.
        /// </summary>
        /// <param name="SQLStatement">An SQL Select Statement</param>
        /// <returns>Returns true generally (unless a database can't be opened)</returns>
        public bool SelectStart(string SQLStatement)
        {
            return SelectStart(GetCommand(SQLStatement));
        }
        /// <summary>
        /// Similar to SelectStart but works with ManagedSelect objects instead of a raw SQL Statement.
        /// </summary>
        /// <param name="SelectManaged">ManagedSelect object to use as the select statement</param>
        /// <returns>Returns true generally (unless a database can't be opened)</returns>
        public bool SelectStart(ManagedSelect SelectManaged)
        {
            return SelectStart(SelectManaged.BuildCommand(this));
        }
        /// <summary>
        /// Actual work done on SelectStart actually takes place here
        /// </summary>
        /// <param name="SQLCmd">Sql Command object for performing the select</param>
        /// <returns>Will always return true unless it can't get a connection to the database</returns>
        public virtual bool SelectStart(DbCommand SQLCmd)
        {
            bool Successful = false;

            // Must have something to work with
            if (SQLCmd != null)
            {
                // Store last statement for debugging
                this.LastStatement = SQLCmd.CommandText;

                // Check that we are able to open the database connection
                if (this.Open())
                {
                    try
                    {
                        // Link command to open connection
                        if (SQLCmd.Connection == null)
                            SQLCmd.Connection = this.Conn;

                        // Execute Query
                        this._Reader = SQLCmd.ExecuteReader();
                        Successful = true;
                    }
                    catch (Exception Ex)
                    {
                        // Select failed for some reason....
                        Successful = false;
                        this._Errors.Add(Ex.Message);

                        // Close up shop
                        this.Close();
                    }
                }
            }

            return Successful;
        }
        /// <summary>
        /// Returns the next row in a select statement, until no more rows are found (in which case NULL is returned)
        /// </summary>
        /// <returns>Returns a SerializableDictionary object or NULL if no more reads are available.</returns>
        public virtual SerializableDictionary<string, object> SelectNext()
        {
            SerializableDictionary<string, object> toReturn = null;

            // If we can get the next row
            if (this.SelectActive)
            {
                // Get the next row...
                if (this._Reader.Read())
                {
                    // Setup objects
                    object ReadValue = null;
                    toReturn = new SerializableDictionary<string, object>();

                    // Loop through all columns in result that we just read...
                    for (int i = 0; i < this._Reader.FieldCount; i++)
                    {
                        // Check for a NULL value read
                        if (this._Reader.IsDBNull(i))
                            ReadValue = null;
                        else
                            ReadValue = this._Reader.GetValue(i);

                        // Store value into Dictionary object
                        toReturn.Add(this._Reader.GetName(i), ReadValue);
                    }
                }
                else
                {
                    // no more data to read, close
                    this.Close();
                }
            }

            return toReturn;
        }
        /// <summary>
        /// Returns a single row select statement, but be sure to make sure the statement is refined enough where
        /// only one row is going to be returned, else you'll loose data.
        /// </summary>
        /// <param name="SelectQuery">A SQL Select statement (to be refined to only return one row)</param>
        /// <returns>A SerializableDictionary object or NULL if no matching data is found</returns>
        public SerializableDictionary<string, object> SelectOne(string SelectQuery)
        {
            return SelectOne(GetCommand(SelectQuery));
        }
        /// <summary>
        /// Works with ManagedSelect object to return a single row as a SerializableDictionary object.
        /// </summary>
        /// <param name="SelectManaged">ManagedSelect object used for returning data</param>
        /// <returns>A SerializableDictionary object or NULL if no matching data is found</returns>
        public SerializableDictionary<string, object> SelectOne(ManagedSelect SelectManaged)
        {
            return SelectOne(SelectManaged.BuildCommand(this));
        }
        /// <summary>
        /// Actual work done on SelectOne happens here...
        /// </summary>
        /// <param name="SQLCmd">SQL Command object used to perform the select</param>
        /// <returns>A SerializableDictionary object or NULL if no matching data is found</returns>
        public virtual SerializableDictionary<string, object> SelectOne(DbCommand SQLCmd)
        {
            SerializableDictionary<string, object> toReturn = null;

            if (this.SelectStart(SQLCmd))
            {
                toReturn = this.SelectNext();
                this.Close();
            }

            return toReturn;
        }
        /// <summary>
        /// Returns all rows into List object of SerializableDictionary values based on a valid SQL Statement.
        /// Careful using this method with large tables as it loads it all into memory.  This is why there
        /// is a SelectStart, SelectNext method as well.
        /// </summary>
        /// <param name="SelectStatement">A SQL Statement to request the information</param>
        /// <returns>I List object containing rows as SerializableDictionary objects or NULL if no data was returned</returns>
        public List<SerializableDictionary<string, object>> SelectAll(string SelectStatement)
        {
            return SelectAll(GetCommand(SelectStatement));
        }
        /// <summary>
        /// Pulls all rows from a ManagedSelect object.  Careful using this method on large tables
        /// as it loads it all to memory (instead of SelectStart and SelectNext that work on a per
        /// row basis).
        /// </summary>
        /// <param name="SelectManaged">ManagedSelect object used to request information.</param>
        /// <returns>A List object containing rows as SerializableDictionary objects or NULL if no data was returned</returns>
        public List<SerializableDictionary<string, object>> SelectAll(ManagedSelect SelectManaged)
        {
            return SelectAll(SelectManaged.BuildCommand(this));
        }
        /// <summary>
        /// Performs the actual work needed to return data as a large list onto the system RAM.
        /// </summary>
        /// <param name="SQLCmd">The database command to work with</param>
        /// <returns>A List object containing rows as SerializableDictionary objects or NULL if no data was returned</returns>
        public virtual List<SerializableDictionary<string, object>> SelectAll(DbCommand SQLCmd)
        {
            // To store our list of returned objects
            List<SerializableDictionary<string, object>> rsToReturn = new List<SerializableDictionary<string, object>>();

            // Check that we can get the results we need/
            if (this.SelectStart(SQLCmd))
            {
                SerializableDictionary<string, object> TempValue = null;

                while ((TempValue = this.SelectNext()) != null)
                {
                    rsToReturn.Add(TempValue);
                }

                if (rsToReturn.Count == 0)
                    rsToReturn = null;
            }
            else
            {
                rsToReturn = null;
            }

            return rsToReturn;
        }
        /// <summary>
        /// Designed to perform an SQL Statement that does not require read output.  Examples
        /// would be an INSERT Statement, an UPDATE Statement, and DELETE Statement
        /// </summary>
        /// <param name="SQLStatement">An SQL Statement that doesn't return results</param>
        /// <returns>The number of rows effected</returns>
        public virtual int InsertUpdateDelete(string SQLStatement)
        {
            int Result = 0;

            if (!this.ReadOnly && SQLStatement.Length > 0 && this.Open())
            {
                // We want to remember this incase there is an error
                this.LastStatement = SQLStatement;

                // Generate command object from statement
                DbCommand SQLCmd = this.GetCommand(SQLStatement);

                try
                {
                    Result = SQLCmd.ExecuteNonQuery();
                }
                catch (Exception Ex)
                {
                    // Keep the error for the caller, who sees no rows affected
                    this._Errors.Add(Ex.Message);
                    Result = 0;
                }

                // Shut Down Database Connection
                this.Close();
            }

            return Result;
        }
        /// <summary>
        /// Designed to insert data into a database, generating the SQL statement on the fly by
        /// taking the passed parameters.
        /// </summary>
        /// <param name="Table">The name of the table to add values to</param>
        /// <param name="Values">A SerializableDictionary containing Column (as the dictionary key) and data as the dictionary value</param>
        /// <returns>The number of rows affected.</returns>
        public virtual int Insert(string Table, SerializableDictionary<string, object> Values)
        {
            int Result = 0;

            if (!this.ReadOnly && Table.Length > 0 && Values != null && Values.Count > 0 && this.Open())
            {
                // Build Statement from Values
                List<DbParameter> Params = new List<DbParameter>();
                string Columns = "", Data = "";

                // Add parameters and correct values for Insert statement
                foreach (KeyValuePair<string, object> TempKeyValue in Values)
                {
                    Columns += TempKeyValue.Key + ",";
                    Data += this.ParameterCharacter + TempKeyValue.Key + ",";

                    // Store parameter for use in Command
                    Params.Add(this.GetParameter(TempKeyValue.Key, TempKeyValue.Value));
                }

                // Remove last comma added
                if (Params.Count > 0)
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
                        Result = SQLCmd.ExecuteNonQuery();
                    }
                    catch (Exception Ex)
                    {
                        // Keep the error for the caller, who sees no rows affected
                        this._Errors.Add(Ex.Message);
                        Result = 0;
                    }
                }

                // Shut Down Database Connection
                this.Close();
            }

            return Result;
        }
        /// <summary>
        /// Designed to Update data into a database, generating the SQL statement on the fly by
        /// taking the passed parameters.
        /// </summary>
        /// <param name="Table">The name of the table to add values to</param>
        /// <param name="Values">A SerializableDictionary containing Column (as the dictionary key) and data as the dictionary value</param>
        /// <param name="Where">A where clause to define which row(s) to update.  Do not include the word "Where" in statement, its automatically added.</param>
        /// <returns>The number of rows affected.</returns>
        public virtual int Update(string Table, SerializableDictionary<string, object> Values, string Where)
        {
            int Result = 0;

            if (!this.ReadOnly && Table.Length > 0 && Values.Count > 0 && this.Open())
            {
                // Build Statement from Values
                List<DbParameter> Params = new List<DbParameter>();
                string SQLStatement = "UPDATE " + Table + " SET ";

                // Loop through values for parameters and SQL command
                foreach (KeyValuePair<string, object> TempKeyValue in Values)
                {
                    SQLStatement += TempKeyValue.Key + "=" + this.ParameterCharacter + TempKeyValue.Key + ",";

                    // Store parameter for use in Command
                    Params.Add(this.GetParameter(TempKeyValue.Key, TempKeyValue.Value));
                }

                // Remove last comma added
                if (Params.Count > 0)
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
                        Result = SQLCmd.ExecuteNonQuery();
                    }
                    catch (Exception Ex)
                    {
                        // Keep the error for the caller, who sees no rows affected
                        this._Errors.Add(Ex.Message);
                        Result = 0;
                    }
                }

                // Shut Down Database Connection
                this.Close();
            }

            return Result;
        }
        /// <summary>
        /// Designed to Delete data into a database, generating the SQL statement on the fly by
        /// taking the passed parameters.
        /// </summary>
        /// <param name="Table">The name of the table to remove values from</param>
        /// <param name="Where">A where clause to define which row(s) to delete.  Do not include the word "Where" in statement, its automatically added.</param>
        /// <returns>The number of rows affected.</returns>
        public virtual int Delete(string Table, string Where)
        {
            // Basic SQL Delete Statement to work with
            string SQLStatement = "DELETE FROM " + Table;

            // If we want to work with a where clause
            if (Where.Length > 0)
                SQLStatement += " WHERE " + Where;

            // Perform SQL Statement
            return InsertUpdateDelete(SQLStatement);
        }
        /// <summary>
        /// Returns the next available number for a specific "key" that the database tracks, such as Customer, Lead, etc.
        /// This method can also automatically create the structure in the database, should take care of most needed 
        /// feaures.
        /// </summary>
        /// <param name="KeyID">A key name in which to request an unused, next identifier from the database server.</param>
        /// <returns>An available unique number to be used as an identifier or 0 if issue was found</returns>
        public virtual int NextID(string KeyID)
        {
            // Default value in case we're can't get an update or something...
            int iToReturn = this._DefaultStartingID;

            if (this.ReadOnly)
                return iToReturn;

            int iTempValue = iToReturn;
            int i = 0;
            SerializableDictionary<string, object> TempValues = new SerializableDictionary<string, object>();

            do
            {
                i++;
                if (i > 50)
                {
                    iToReturn = 0;
                    break;
                }

                // Get current ID
                ManagedSelect QueryMS = new ManagedSelect("NextID");
                QueryMS.What = "IDValue";
                QueryMS.Where = "IDName=@IDName";
                QueryMS["IDName"] = KeyID;
                SerializableDictionary<string, object> TempResult = this.SelectOne(QueryMS);

                // If we didn't get a value, we're going to need to create the row in the database
                if (TempResult != null)
                {
                    iToReturn = iTempValue = ((int)TempResult["IDValue"]);
                }
                else
                {
                    // Reset Query():
                    TempValues.Clear();

                    // Add Values:
                    TempValues.Add("IDName", KeyID);
                    TempValues.Add("IDValue", iToReturn);

                    // Make Query:
                    this.Insert("NextID", TempValues);
                }

                // Increment ID for update.
                iTempValue++;

                // Prepare for update
                TempValues.Clear();
                TempValues.Add("IDName", KeyID);
                TempValues.Add("IDValue", iTempValue);

                // Try and update this value...
            } while (this.Update("NextID", TempValues, "IDName='" + (KeyID == null ? "" : KeyID.Replace("'", "''")) + "' AND IDValue=" + iToReturn.ToString()) == 0);

            return iToReturn;
        }
        /// <summary>
        /// Builds the database schema for this database connection and stores it into
        /// the Schema variable for later use.
        /// 
        /// Note that this method is empty in GenericDB, you must override in derived classes
        /// where this style of connection supports this.
        /// </summary>
        public virtual void BuildSchema()
        {
            // if you want to support this, override this method in the derived
            // classes.
        }
        /// <summary>
        /// Gets the structure of a table and it's configuration.
        /// 
        /// Note that this features is not avaialble in GenericDB, you must override
        /// in derived classes where this style of connection supports this.
        /// </summary>
        /// <param name="TableName"></param>
        /// <returns></returns>
        public virtual DBTable TableInfo(string TableName)
        {
            // if you want to support this, override this method in the derived
            // classes.
            return null;
        }
        /// <summary>
        /// Stores the database schema for this database connect string in a normalized format.
        /// </summary>
        public Dictionary<string, DBTable> Schema { get; set; }
        /// <summary>
        /// Attempts adding a column to the database
        /// </summary>
        /// <param name="ColumnName">The name of the new column (without space, generally lower case)</param>
        /// <param name="ColumnType">See DBColumnType</param>
        /// <returns>True if successful or false if not</returns>
        public virtual bool AddColumn(string ColumnName, DBColumnType ColumnType)
        {
            return false;
        }
        /// <summary>
        /// Attempts adding a column to the database
        /// </summary>
        /// <param name="ColumnName">The name of the new column (without space, generally lower case)</param>
        /// <param name="ColumnType"></param>
        /// <param name="ColumnSize">See DBColumnType</param>
        /// <returns>True if successful or false if not</returns>
        public virtual bool AddColumn(string ColumnName, DBColumnType ColumnType, double ColumnSize)
        {
            return false;
        }

    }
}
