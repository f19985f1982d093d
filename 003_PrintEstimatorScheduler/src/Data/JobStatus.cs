/*
 * Holds a job status record, with a name and a screen order, on top of DataObject, and builds the
 * where clause that matches the record by name.
 */
using ReSource.Database;
using ReSource;

namespace PrintEstimatorScheduler.Data
{
    public class JobStatus : DataObject
    {
        protected string _Name = "";

        public string Name
        {
            get
            {
                return _Name;
            }
            set
            {
                _Name = value ?? "";
            }
        }

        protected int _ScreenOrder;

        public int ScreenOrder
        {
            get
            {
                return _ScreenOrder;
            }
            set
            {
                _ScreenOrder = value;
            }
        }

        /// <summary>
        /// Each single quote is doubled so the name stays one SQL string literal; for example,
        /// Won't Print gives Name='Won''t Print'.
        /// </summary>
        override public string WhereClause()
        {
            return "Name='" + Name.Replace("'", "''") + "'";
        }

        public JobStatus()
            : base()
        {

        }

        public JobStatus(SerializableDictionary<string, object> Values)
            : base(Values)
        {

        }
    }
}
