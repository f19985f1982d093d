/*
 * Stores one named option as text in the ScheduleOptions table and converts that text to typed
 * values on demand. OptionName and OptionValue raise Changed only when the new value differs.
 * SaveChanges writes through DataObjectLastMod only when Changed is set, then recovers a new row's
 * ScheduleOptionId by looking up its name. Each ValueTo method parses OptionValue and falls back
 * to a fixed default when parsing fails, so callers get a value instead of an exception.
 */
using System;
using ReSource;
using ReSource.Database;

namespace PrintEstimatorScheduler.Data
{
    public class ScheduleOption : DataObjectLastMod
    {
        #region Properties
        protected int _ScheduleOptionId;
        public int ScheduleOptionId
        {
            get { return _ScheduleOptionId; }
            // There is no clamping here, unlike Schedule.Id; 0 is read by FindId and SaveChanges
            // as "not yet stored".
            set { _ScheduleOptionId = value; }
        }

        protected string _OptionName = "";
        public string OptionName
        {
            get { return _OptionName; }
            set
            {
                // The incoming value is compared before null becomes "", so assigning the current
                // name leaves Changed false.
                if (_OptionName != value)
                {
                    _OptionName = value ?? "";
                    Changed = true;
                }
            }
        }

        protected string _OptionValue = "";
        public string OptionValue
        {
            get { return _OptionValue; }
            set
            {
                if (_OptionValue != value)
                {
                    _OptionValue = value ?? "";
                    Changed = true;
                }
            }
        }

        public override string TableName
        {
            get { return "ScheduleOptions"; }
        }

        public bool Changed { get; set; }
        #endregion

        #region Constructors
        public ScheduleOption()
            : base()
        {
            this.Changed = false;
        }

        public ScheduleOption(SerializableDictionary<string, object> Values)
            : base(Values)
        {
            this.Changed = false;
        }
        #endregion

        #region Database functions
        override public string WhereClause()
        {
            // Rows are addressed by ScheduleOptionId alone; for example, 5 gives
            // "ScheduleOptionId=5".
            return "ScheduleOptionId=" + ScheduleOptionId.ToString();
        }

        /// <summary>
        /// The one-argument SaveChanges of DataObjectLastMod also comes here, with "system" as the
        /// modifying user.
        /// </summary>
        override public bool SaveChanges(IDatabase SaveTo, string NewLastModifiedBy)
        {
            bool WasSaved = true;
            if (this.Changed)
            {
                // The base save records NewLastModifiedBy as the modifying user.
                WasSaved = base.SaveChanges(SaveTo, NewLastModifiedBy);

                // After an insert the id is still 0, so it is looked up by name; once found, the
                // object is no longer treated as new.
                if (ScheduleOptionId == 0 && this.FindId()) this.NewObject = false;
                // Cleared only once the save succeeded, so a failed save is tried again.
                if (WasSaved) this.Changed = false;
            }

            return WasSaved;
        }

        public bool FindId()
        {
            bool Result = false;
            if (ScheduleOptionId == 0)
            {
                var SQL = new ManagedSelect(this.TableName);
                SQL.What = "ScheduleOptionId";
                // The match is on OptionName alone, and the query goes to
                // PESCalendar.Current.ScheduleDB rather than the database passed to SaveChanges.
                SQL.Where = "OptionName = @OptionName";
                SQL["OptionName"] = this.OptionName;
                var ResultValues = PESCalendar.Current.ScheduleDB.SelectOne(SQL);
                if (ResultValues != null)
                {
                    this.ScheduleOptionId = (int)ResultValues["ScheduleOptionId"];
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

        public int ValueToInt()
        {
            int FoundResult = 0;
            int OutResult = FoundResult;
            // "12" gives 12, while "12.5", "" or text gives 0.
            if (int.TryParse(OptionValue, out OutResult))
            {
                FoundResult = OutResult;
            }
            return FoundResult;
        }

        public double ValueToDouble()
        {
            double FoundResult = 0.0;
            double OutResult = FoundResult;
            // Parsing follows the current culture, so the decimal separator that is accepted
            // depends on the machine's settings; a failure gives 0.0.
            if (double.TryParse(OptionValue, out OutResult))
            {
                FoundResult = OutResult;
            }
            return FoundResult;
        }

        public DateTime ValueToDateTime()
        {
            DateTime FoundResult = DateTime.MinValue;
            DateTime OutResult = FoundResult;
            // Text that is not a recognisable date gives DateTime.MinValue.
            if (DateTime.TryParse(OptionValue, out OutResult))
            {
                FoundResult = OutResult;
            }
            return FoundResult;
        }

        public bool ValueToBool()
        {
            bool FoundResult = false;
            bool OutResult = FoundResult;
            // Only "true" or "false" in any letter case parse; "1" or "yes" give false.
            if (bool.TryParse(OptionValue, out OutResult))
            {
                FoundResult = OutResult;
            }
            return FoundResult;
        }

        public System.Windows.Media.Color ValueToColor()
        {
            System.Windows.Media.Color FoundResult = System.Windows.Media.Colors.White;
            try
            {
                // Accepts named colours such as "Red" or hex forms such as "#FFFF0000"; anything
                // else throws and white is kept.
                FoundResult = (System.Windows.Media.Color)System.Windows.Media.ColorConverter.ConvertFromString(OptionValue);
            }
            catch
            {
                // do nothing just return white
            }
            return FoundResult;
        }

        public System.Windows.Media.Brush ValueToBrush()
        {
            // A new brush is built on every call from the parsed colour, so it is white when
            // parsing fails.
            return new System.Windows.Media.SolidColorBrush(this.ValueToColor());
        }

        public DayOfWeek ValueToDayOfWeek()
        {
            DayOfWeek FoundResult = DayOfWeek.Sunday;
            try
            {
                // Matching ignores case, so "monday" gives Monday; a failure leaves Sunday.
                FoundResult = (DayOfWeek)Enum.Parse(typeof(DayOfWeek), OptionValue, true);
            }
            catch
            {
                // do nothing just return Sunday
            }
            return FoundResult;
        }
    }
}
