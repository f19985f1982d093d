/*
 * Tests the ReSource.Database layer using Customer, a two-column DataObject. It checks registering
 * and finding databases in DataServices and the text and parameters ManagedSelect builds. Using
 * OdbcDB.NewFile with a CREATE TABLE statement, it also covers saving, loading, deleting and XML
 * round trips of a DataObject, date and null writes, and row-by-row selection. The file closes
 * with NextID counters and failed calls returning null or 0 instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Linq;
using ReSource.Database;
using Xunit;

namespace ReSource.Tests
{
	public class Customer : DataObject
	{
		public int CustId { get; set; }
		public string Name { get; set; }
		public Customer() { }
		public Customer(SerializableDictionary<string, object> Values) : base(Values) { }
		/// <summary>
		/// For CustId 1 this gives "CustId=1", the condition naming the customer's row.
		/// </summary>
		public override string WhereClause() { return "CustId=" + CustId; }
	}

	public class DatabaseTests
	{
		const string CustomerTable = "CREATE TABLE Customer (CustId INTEGER, Name VARCHAR(50))";
		const string NextIDTable = "CREATE TABLE NextID (IDName VARCHAR(50), IDValue INTEGER)";

		static SerializableDictionary<string, object> Row(int CustId, string Name)
		{
			// Insertion order CustId, Name matches the table's column order, which later Values
			// comparisons depend on.
			return new SerializableDictionary<string, object> { { "CustId", CustId }, { "Name", Name } };
		}

		[Fact]
		public void B1_RegistersAndLooksUpDatabases()
		{
			IDatabase Main = new SQLDB("Data Source=(local)");
			DataServices.SetService("Main", Main);
			Assert.Same(Main, DataServices.GetService("Main"));
			// An unregistered key reads back as null rather than throwing.
			Assert.Null(DataServices.GetService("Other"));
		}

		[Fact]
		public void B5_BuildsASelectAndItsCommand()
		{
			ManagedSelect Query = new ManagedSelect("Customer", "Name=@Name AND CustId>@Min", "Name");
			Query.What = "CustId, Name";
			Query.Limit = 5;
			// Parameters are named without the @ prefix and, as the next asserts show, are bound
			// in assignment order: "Acme", then 1.
			Query["Name"] = "Acme";
			Query["Min"] = 1;
			Assert.Equal("SELECT TOP 5 CustId, Name FROM Customer WHERE Name=@Name AND CustId>@Min ORDER BY Name", Query.BuildStatement());
			DbCommand Command = Query.BuildCommand(new SQLDB());
			Assert.Equal(new object[] { "Acme", 1 }, Command.Parameters.Cast<DbParameter>().Select(p => p.Value));
		}

		[Fact]
		public void ManagedSelectRules()
		{
			// A Limit of -1 adds no TOP, and with no where or order text those clauses are left
			// out.
			ManagedSelect Query = new ManagedSelect("Customer") { Group = "Name", Limit = -1 };
			Assert.Equal("SELECT * FROM Customer GROUP BY Name", Query.BuildStatement());
			Query.StoredProcedure = "GetCustomers";
			Assert.Equal(CommandType.StoredProcedure, Query.BuildCommand(new SQLDB()).CommandType);
			// A prebuilt statement is returned unchanged, in place of the built one.
			Query.PreBuiltStatement = "SELECT 1";
			Assert.Equal("SELECT 1", Query.BuildStatement());
		}

		[Fact]
		public void B6_DataObjectSavesLoadsDeletesAndGoesToXml()
		{
			OdbcDB Db = OdbcDB.NewFile(CustomerTable);
			Customer Acme = new Customer { CustId = 1, Name = "Acme" };
			Assert.True(Acme.SaveChanges(Db));
			Acme.Name = "Acme Ltd";
			// The second save, after Name changes, must write to the stored row, as the load that
			// follows reads "Acme Ltd".
			Assert.True(Acme.SaveChanges(Db));
			Customer Loaded = new Customer(Db.SelectOne("SELECT * FROM Customer"));
			Assert.Equal("Acme Ltd", Loaded.Name);
			Assert.Equal("Acme Ltd", DataObject.FromXmlDocument<Customer>(Loaded.ToXmlDocument()).Name);
			Assert.True(Loaded.DeleteObject(Db));
			// No remaining rows read back as null, not as an empty list.
			Assert.Null(Db.SelectAll("SELECT * FROM Customer"));
			// "one" cannot become the int CustId, so loading reports false.
			Assert.False(new Customer().LoadObject(new SerializableDictionary<string, object> { { "CustId", "one" }, { "Name", "Acme" } }));
		}

		[Fact]
		public void AccessWritesDatesAndNulls()
		{
			OdbcDB Db = OdbcDB.NewFile("CREATE TABLE Visit (Seen TIMESTAMP, Note VARCHAR(50))");
			DateTime Seen = new DateTime(2024, 6, 3, 10, 30, 0);
			Assert.Equal(1, Db.Insert("Visit", new SerializableDictionary<string, object> { { "Seen", Seen } }));
			// An empty where clause updates every row; there is one row here, and two by the
			// second Update below.
			Assert.Equal(1, Db.Update("Visit", new SerializableDictionary<string, object> { { "Seen", Seen.AddDays(1) } }, ""));
			Assert.Equal(1, Db.Insert("Visit", new SerializableDictionary<string, object> { { "Note", null }, { "Seen", Seen } }));
			Assert.Equal(2, Db.Update("Visit", new SerializableDictionary<string, object> { { "Note", null } }, ""));
			// Sorting by Seen descending puts the row moved one day later first; its Note, written
			// as null, reads back as null.
			Assert.Equal(new object[] { Seen.AddDays(1), null }, Db.SelectAll("SELECT Seen, Note FROM Visit ORDER BY Seen DESC")[0].Values);
		}

		[Fact]
		public void SelectsRowByRowAndBindsParametersInOrder()
		{
			OdbcDB Db = OdbcDB.NewFile(CustomerTable);
			Db.Insert("Customer", Row(1, "Acme"));
			Db.Insert("Customer", Row(2, "Bolt"));
			// One Update renames the customer and moves it from CustId 2 to 3, so the query later
			// returns 3.
			Db.Update("Customer", new SerializableDictionary<string, object> { { "Name", "Bolt Co" }, { "CustId", 3 } }, "CustId=2");
			ManagedSelect Query = new ManagedSelect("Customer", "Name<>@Name AND CustId>@Min", "CustId");
			Query["Name"] = "Nobody";
			Query["Min"] = 0;
			Assert.True(Db.SelectStart(Query));
			Assert.Equal("Acme", Db.SelectNext()["Name"]);
			Assert.Equal(new object[] { 3, "Bolt Co" }, Db.SelectNext().Values);
			// After the last row SelectNext returns null and the selection ends, which
			// SelectActive confirms.
			Assert.Null(Db.SelectNext());
			Assert.False(Db.SelectActive);
		}

		[Fact]
		public void B4_NextIDCountsUpPerKey()
		{
			OdbcDB Db = OdbcDB.NewFile(NextIDTable);
			// Each key's counter starts at 10000 and is kept apart from the others.
			Assert.Equal(10000, Db.NextID("Customer"));
			Assert.Equal(10001, Db.NextID("Customer"));
			Assert.Equal(10000, Db.NextID("Order"));
			Db.ReadOnly = true;
			// While read-only the call returns 10000 and does not advance the stored counter, so
			// the next writable call gives 10002, not 10003.
			Assert.Equal(10000, Db.NextID("Customer"));
			Db.ReadOnly = false;
			Assert.Equal(10002, Db.NextID("Customer"));
		}

		[Fact]
		public void FailuresGiveEmptyResults()
		{
			OdbcDB Db = OdbcDB.NewFile(CustomerTable);
			Assert.Null(Db.LastError);
			Assert.Null(Db.SelectAll("SELECT * FROM Missing"));
			Assert.Equal(0, Db.InsertUpdateDelete("DELETE FROM Missing"));
			Assert.Equal(0, Db.Insert("Missing", Row(1, "Acme")));
			// A driver that cannot be loaded still yields null and 0, like a missing table.
			OdbcDB Unreachable = new OdbcDB("Driver=NoSuchDriver");
			Assert.Null(Unreachable.SelectOne("SELECT * FROM Customer"));
			Assert.Equal(0, Unreachable.Delete("Customer", "CustId=1"));
		}
	}
}
