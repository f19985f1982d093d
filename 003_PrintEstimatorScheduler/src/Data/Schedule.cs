/*
 * Holds one row of the Schedules table and saves it through the DataObject base. The setters clean
 * their input: a negative Id becomes 0, strings turn null into "" and are cut to fixed lengths,
 * and DateTime.MinValue dates fall back to 1 Jan 1900. Only the StartDate and Notes setters raise
 * Changed, and SaveChanges writes nothing unless it is set. A cleared StartDate on a row that
 * already has an Id turns the save into a delete. After an insert, FindId reads the new row's Id
 * back by matching task, text and status.
 */
using System;
using System.Xml.Serialization;
using ReSource;
using ReSource.Database;

namespace PrintEstimatorScheduler.Data
{
    public class Schedule : DataObject, IEquatable<Schedule>
    {
        #region Properties
        protected int _Id;
        public int Id
        {
            get { return _Id; }
            // Zero and negative input both store 0, which FindId and SaveChanges treat as "not yet
            // stored".
            set { _Id = (value > 0) ? value : 0; }
        }

        protected string _TaskOrigin = "";
        public string TaskOrigin
        {
            get { return _TaskOrigin; }
            set
            {
                _TaskOrigin = value ?? "";
                // Longer text is cut, so a 30-character origin keeps only its first 25 characters.
                if (_TaskOrigin.Length > 25) _TaskOrigin = _TaskOrigin.Substring(0, 25);
            }
        }

        public int TaskIndex { get; set; }

        public int TaskCustomerIndex { get; set; }

        protected DateTime _StartDate = DateTime.MinValue;
        public DateTime StartDate
        {
            get { return _StartDate; }
            set
            {
                // Changed is raised only by a real change, so assigning the same date does not
                // make an unchanged row save.
                if (_StartDate != value)
                {
                    _StartDate = value;
                    Changed = true;
                }
            }
        }

        protected DateTime _StopDate = new DateTime(1980, 1, 1);
        public DateTime StopDate
        {
            get { return _StopDate; }
            set { _StopDate = value; }
        }

        protected int _FrequencyType = 5;
        public int FrequencyType
        {
            get { return _FrequencyType; }
            set { _FrequencyType = value; }
        }
        public int Interval { get; set; }

        public int DoOnMonday { get; set; } // this is intentionally a int and not a bool so that SqlQuery.GetStringFromObject works with a DataRowCollection
        public int DoOnTuesday { get; set; }
        public int DoOnWednesday { get; set; }
        public int DoOnThursday { get; set; }
        public int DoOnFriday { get; set; }
        public int DoOnSaturday { get; set; }
        public int DoOnSunday { get; set; }

        protected DateTime _TimeOfDay = new DateTime(1900, 01, 01, 0, 0, 0);
        public DateTime TimeOfDay
        {
            get { return _TimeOfDay; }
            // DateTime.MinValue, which is also default(DateTime), is replaced by midnight on 1 Jan
            // 1900; any later value is kept as given.
            set { _TimeOfDay = value > DateTime.MinValue ? value : new DateTime(1900, 01, 01, 0, 0, 0); }
        }

        protected string _HumanText = "";
        public string HumanText
        {
            get { return _HumanText; }
            set
            {
                _HumanText = value ?? "";
                if (_HumanText.Length > 250) _HumanText = _HumanText.Substring(0, 250);
            }
        }

        protected DateTime _LastRan = new DateTime(1900, 01, 01, 0, 0, 0);
        public DateTime LastRan
        {
            get { return _LastRan; }
            // The same MinValue fallback as TimeOfDay, so an unset run time reads as 1 Jan 1900.
            set { _LastRan = value > DateTime.MinValue ? value : new DateTime(1900, 01, 01, 0, 0, 0); }
        }

        protected DateTime _NextRun = new DateTime(1900, 01, 01, 0, 0, 0);
        public DateTime NextRun
        {
            get { return _NextRun; }
            set { _NextRun = value > DateTime.MinValue ? value : new DateTime(1900, 01, 01, 0, 0, 0); }
        }

        public int CustomerId { get; set; }

        public int DayOfMonth { get; set; }

        protected string _AddString1 = "";
        public string AddString1
        {
            get { return _AddString1; }
            set { _AddString1 = value ?? ""; }
        }

        protected string _Notes = "";
        public string Notes
        {
            get { return _Notes; }
            set
            {
                if (_Notes != value)
                {
                    // Null is stored as "" and text past 250 characters is cut before Changed is
                    // raised.
                    _Notes = value ?? "";
                    if (_Notes.Length > 250) _Notes = _Notes.Substring(0, 250);
                    Changed = true;
                }
            }
        }

        protected int _NotesMaxLength = 250;
        public int NotesMaxLength
        {
            get { return _NotesMaxLength; }
            set { _NotesMaxLength = value; }
        }

        public int Completed { get; set; } // this is intentionally an int and not a bool so that SqlQuery.GetStringFromObject works with a DataRowCollection

        protected string _Status = "";
        public string Status
        {
            get { return _Status; }
            set
            {
                _Status = value ?? "";
                // Text past 50 characters is cut; reading Status here returns the value just
                // stored in _Status.
                if (_Status.Length > 50) _Status = Status.Substring(0, 50);
            }
        }

        public int ScreenOrder { get; set; }

        /// <summary>
        /// Set by the StartDate and Notes setters and read by SaveChanges; the other properties
        /// never raise it.
        /// </summary>
        public bool Changed { get; set; }

        public override string TableName
        {
            get { return "Schedules"; }
        }
        #endregion

        #region Constructors
        public Schedule()
            : base()
        {
            // Cleared after the base constructor runs, so a freshly built or loaded object starts
            // as unchanged.
            Changed = false;
        }

        public Schedule(SerializableDictionary<string, object> Values)
            : base(Values)
        {
            Changed = false;
        }
        #endregion

        #region Database functions
        override public string WhereClause()
        {
            // Rows are addressed by Id alone; for example, Id 42 gives "Id=42".
            return "Id=" + Id.ToString();
        }

        override public bool SaveChanges(IDatabase SaveTo)
        {
            bool WasSaved = true;
            // When Changed is false, nothing is written and true is returned.
            if (Changed)
            {
                // A MinValue StartDate marks a stored row for deletion. With Id 0, the same object
                // goes through the normal save instead.
                if (StartDate == DateTime.MinValue && Id != 0)  // then delete
                {
                    // If Delete reports zero affected rows, the save counts as failed.
                    if (SaveTo.Delete(TableName, WhereClause()) == 0)
                    {
                        WasSaved = false;
                    }
                }
                else  // just use the normal save file methods
                {
                    WasSaved = base.SaveChanges(SaveTo);
                    // A new row still has Id 0 after the base save, so FindId reads the Id back.
                    // Once it is found, NewObject is cleared so the object is no longer treated as
                    // new.
                    if (Id == 0 && FindId()) NewObject = false;
                }
                // Changed is cleared only once the save or delete succeeded, so a failed one is
                // tried again.
                if (WasSaved) Changed = false;
            }

            return WasSaved;
        }

        public override string ToString()
        {
            // Example: Status "" with StartDate set and TaskIndex 7, while the current input's
            // TaskIndex is 3, gives "[7: Project End *]".
            string Text = Status;
            if (Text == "") Text = "Project End";
            if (StartDate != DateTime.MinValue) Text += " *";
            // Schedules that belong to a task other than the current input's are tagged with their
            // own TaskIndex.
            if (ScheduleWrapper.Current.Input.TaskIndex != TaskIndex) Text = string.Format("[{0}: {1}]", TaskIndex, Text);
            return Text;
        }

        /// <summary>
        /// Returns true straight away when Id is already set. Otherwise it queries the schedule
        /// database and fills Id from the first matching row.
        /// </summary>
        public bool FindId()
        {
            bool Result = false;
            if (Id == 0)
            {
                var SQL = new ManagedSelect(TableName);
                SQL.What = "Id";
                // Two schedules with the same TaskIndex, HumanText and Status cannot be told apart
                // by this lookup.
                SQL.Where = "TaskIndex = @TaskIndex AND HumanText = @HumanText AND Status = @Status";
                SQL["TaskIndex"] = TaskIndex;
                SQL["HumanText"] = HumanText;
                SQL["Status"] = Status;
                var ResultValues = ScheduleWrapper.Current.ScheduleDB.SelectOne(SQL);
                if (ResultValues != null)
                {
                    Id = (int)ResultValues["Id"];
                    Result = true;
                }
            }
            else
            {
                Result = true;
            }
            return Result;
        }
        #endregion


        public bool Equals(Schedule other)
        {
            bool EqualsResult = false;
            // Only Id is compared, so two unsaved schedules, both with Id 0, count as equal.
            if (other.Id == Id) EqualsResult = true;
            return EqualsResult;
        }
    }
}   
