/*
 * Declares the contract a database service exposes. Rows come back as string-keyed dictionaries of
 * column values. Queries are given either as raw SQL strings or as ManagedSelect objects. Writes
 * take a table name, a value dictionary and, for Update and Delete, a where string. The interface
 * extends IService and adds error state next to the command, parameter, schema and column methods.
 */
namespace ReSource.Database {
    using System;
    using System.Collections.Generic;
    using System.Data.Common;


    public enum DBColumnType {
        String,
        Numeric,
        DateTime,
        Bit,
    }

    /// <summary>
    /// Internal, so only types inside this assembly can implement SaveChanges against a given
    /// IDatabase.
    /// </summary>
    internal interface IDataObject {
        bool SaveChanges(IDatabase SaveTo);
    }

    public interface IDatabase : IService {

        List<String> Errors {
            get;
        }

        String LastError {
            get;
        }

        String LastStatement {
            get;
        }

        String ParameterCharacter {
            get;
            set;
        }

        bool UseParameterKeyString { get; }


        // Methods

        DbCommand GetCommand(string SQLStatement);

        DbParameter GetParameter(string Name, object Value);

        /// <summary>
        /// Returns only a bool, so the rows themselves must be read through SelectNext.
        /// </summary>
        bool SelectStart(String SQLStatement);

        bool SelectStart(ManagedSelect SelectManaged);

        SerializableDictionary<String, Object> SelectNext();

        SerializableDictionary<String, Object> SelectOne(String SelectQuery);

        SerializableDictionary<String, Object> SelectOne(ManagedSelect SelectManaged);

        List<SerializableDictionary<String, Object>> SelectAll(String SelectQuery);

        List<SerializableDictionary<String, Object>> SelectAll(ManagedSelect SelectManaged);

        int InsertUpdateDelete(string SQLStatement);

        int Insert(string Table, SerializableDictionary<String, Object> Values);

        int Update(string Table, SerializableDictionary<String, Object> Values, string Where);

        int Delete(string Table, string Where);

        int NextID(string KeyID);

        DBTable TableInfo(string TableName);
        bool AddColumn(string ColumnName, DBColumnType ColumnType);
        bool AddColumn(string ColumnName, DBColumnType ColumnType, double ColumnSize);
    }
}
