/*
 * Checks four parts of the scheduler against fixed inputs. Its reading of a SchedulerInput from
 * XML must keep defaults for absent elements, and a SchedulerOutput must serialize to XML. It then
 * tests the ordering rules of SortScheduledItems. Last, a Schedule saved through CaptureDB, a
 * GenericDB that records the Update call instead of running SQL, must write the expected table,
 * key and columns.
 */
using System;
using System.Data.Common;
using System.Xml;
using PrintEstimatorScheduler.Data;
using ReSource;
using ReSource.Database;
using Xunit;

namespace PrintEstimatorScheduler.Tests
{
    public class SchedulerTests
    {
        // S1: the host's input XML, read the way LaunchScheduler.Launch reads it.
        [Fact]
        public void InputIsReadFromXmlAndMissingElementsKeepTheDefaults()
        {
            // The C# literal "C:\\Data\\" is the text C:\Data\ in the XML, so the expected
            // DatabasePath keeps its trailing backslash.
            SchedulerInput Input = SchedulerInput.FromString(
                "<SchedulerInput><TaskIndex>7</TaskIndex><CustomerId>12</CustomerId>" +
                "<HumanText>Brochure</HumanText><DatabasePath>C:\\Data\\</DatabasePath></SchedulerInput>");

            Assert.Equal(7, Input.TaskIndex);
            Assert.Equal(12, Input.CustomerId);
            Assert.Equal("Brochure", Input.HumanText);
            Assert.Equal("C:\\Data\\", Input.DatabasePath);
            // These three expected values must match the initial values in SchedulerInput;
            // changing a default there breaks this test.
            Assert.Equal("Job2", Input.TaskOrigin);
            Assert.Equal("system", Input.CurrentUser);
            Assert.Equal(DateTime.MinValue, Input.DueDate);
        }

        // S1: what Launch hands back to the host.
        [Fact]
        public void OutputIsWrittenAsXmlWithTheProjectEndId()
        {
            SchedulerOutput Output = new SchedulerOutput();
            Output.ProjectEndId = 42;

            XmlDocument Doc = new XmlDocument();
            // LoadXml throws on text that is not well-formed, so a bad serialization fails here
            // before any assert.
            Doc.LoadXml(Output.ToString());

            Assert.Equal("SchedulerOutput", Doc.DocumentElement.Name);
            // The indexer returns null when there is no ProjectEndId child element, so an
            // attribute or a renamed element makes InnerText throw.
            Assert.Equal("42", Doc.DocumentElement["ProjectEndId"].InnerText);
        }

        // S2: the order milestones are drawn in on a day.
        [Fact]
        public void ScheduledItemsSortByDateThenScreenOrderThenTaskThenId()
        {
            SortScheduledItems Sort = new SortScheduledItems();
            // DateTime.MinValue is used wherever the start date must not be the deciding key.
            DateTime Unset = DateTime.MinValue;

            // Two set dates decide, whatever the screen order.
            Assert.True(Sort.Compare(Item(2, 1, 9, new DateTime(2024, 3, 1)), Item(1, 1, 1, new DateTime(2024, 3, 5))) < 0);
            // A 1980 date counts as unset, so the screen order decides.
            Assert.True(Sort.Compare(Item(1, 1, 5, new DateTime(1980, 6, 1)), Item(2, 1, 1, new DateTime(2024, 3, 5))) > 0);
            // Same screen order: the task index, then the id.
            Assert.True(Sort.Compare(Item(1, 2, 3, Unset), Item(2, 1, 3, Unset)) > 0);
            // Screen order and task index are both equal here, so the lower id, 1 against 2, sorts
            // first.
            Assert.True(Sort.Compare(Item(1, 2, 3, Unset), Item(2, 2, 3, Unset)) < 0);
            // Equal in all four keys, the items compare as 0.
            Assert.Equal(0, Sort.Compare(Item(4, 2, 3, Unset), Item(4, 2, 3, Unset)));
        }

        // S2: a milestone dropped on a day is saved; Schedule overrides TableName, which must still
        // stay out of the saved columns.
        [Fact]
        public void SavedScheduleCarriesNoTableNameColumn()
        {
            // Only Id and Status are given; Schedule is expected to take its key, Id=5, from this
            // row.
            SerializableDictionary<string, object> Row = new SerializableDictionary<string, object>();
            Row.Add("Id", 5);
            Row.Add("Status", "Proof");
            Schedule Dropped = new Schedule(Row);
            Dropped.StartDate = new DateTime(2024, 3, 31);
            CaptureDB DB = new CaptureDB();

            // With CaptureDB's Update returning 1, the save is expected to report success.
            Assert.True(Dropped.SaveChanges(DB));

            Assert.Equal("UPDATE Schedules WHERE Id=5", DB.Statement);
            Assert.Equal(new DateTime(2024, 3, 31), DB.Values["StartDate"]);
            Assert.False(DB.Values.ContainsKey("TableName"));
            Assert.False(DB.Values.ContainsKey("NewObject"));
        }

        /// <summary>
        /// Sets only the four fields the comparer is tested on.
        /// </summary>
        static Schedule Item(int Id, int TaskIndex, int ScreenOrder, DateTime StartDate)
        {
            Schedule S = new Schedule();
            S.Id = Id;
            S.TaskIndex = TaskIndex;
            S.ScreenOrder = ScreenOrder;
            S.StartDate = StartDate;
            return S;
        }

        /// <summary>
        /// Conn, Open, GetCommand and GetParameter are given inert values, since only the
        /// overridden Update is reached.
        /// </summary>
        class CaptureDB : GenericDB
        {
            public string Statement;
            public SerializableDictionary<string, object> Values;

            public override DbConnection Conn { get; protected set; }
            protected override bool Open() { return false; }
            public override DbCommand GetCommand(string SQLStatement) { return null; }
            public override DbParameter GetParameter(string Name, object Value) { return null; }

            public override int Update(string Table, SerializableDictionary<string, object> Values, string Where)
            {
                Statement = "UPDATE " + Table + " WHERE " + Where;
                // The dictionary passed to Update is kept as is, so the asserts inspect exactly
                // the columns the save sent.
                this.Values = Values;
                return 1;
            }
        }
    }
}
