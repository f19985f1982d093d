/*
 * Describes one table as a name, its columns keyed by name and its primary-key column names,
 * filled by SQLDB.BuildSchema and printed by ToString as a multi-line report.
 */
using System.Collections.Generic;

namespace ReSource.Database
{
    public class DBTable
    {
        public string Name { get; set; }
        public Dictionary<string, object> Columns { get; set; }
        public List<string> PrimaryKey { get; set; }

        public DBTable()
        {
            this.Name = "";
            this.Columns = new Dictionary<string, object>();
            this.PrimaryKey = new List<string>();
        }

        public override string ToString()
        {
            string Result = "Table Name: " + this.Name + "\r\n";

            // Each section header is written only when its collection has entries, so an empty
            // table prints just the name line ending in CRLF.
            if (this.Columns.Count > 0)
            {
                Result += "COLUMNS:\r\n";

                foreach (KeyValuePair<string, object> column in this.Columns)
                {
                    Result += column.Value.ToString() + "\r\n";
                }
            }

            if (this.PrimaryKey.Count > 0)
            {
                Result += "PRIMARY KEY:\r\n";
                foreach (string primarykey in this.PrimaryKey)
                {
                    Result += primarykey + "\r\n";
                }
            }

            return Result;
        }
    }
}
