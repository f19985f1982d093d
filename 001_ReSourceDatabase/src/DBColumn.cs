/*
 * Plain record describing one database column, which SQLDB.BuildSchema fills field by field and
 * ToString prints as one comma-separated line.
 */
using System;

namespace ReSource.Database
{
    public class DBColumn
    {
        public string Name = "";
        public string Type = "";
        public string Default = "";
        public int ColumnPosition;
        public int MaxLength;
        public int Precision;
        public bool IsNullable;
        /// <summary>
        /// Keeps the enum's default value unless a schema reader finds string, numeric, date or bit
        /// details for the column.
        /// </summary>
        public DBColumnType GenericType;

        public override string ToString()
        {
            return
                "Name: " + Name + ", " +
                "ColumnPosition: " + ColumnPosition + ", " +
                "Type: " + Type + ", " +
                "Default: " + Default + ", " +
                "MaxLength: " + MaxLength + ", " +
                "Precision: " + Precision + ", " +
                "IsNullable: " + IsNullable + ", " +
                "GenericType: " + GenericType; 
        }
    }
}
