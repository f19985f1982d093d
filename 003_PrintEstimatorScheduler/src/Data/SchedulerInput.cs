/*
 * Carries the launch parameters read from XML. FromString and FromXmlDocument pass the input to
 * ReSourceObject's generic readers, which return a SchedulerInput. The constructor sets defaults
 * directly on the fields. The CurrentUser and DatabasePath setters restore those defaults for null
 * or empty text, and HumanText turns null into "".
 */
using System;
using System.Xml;
using System.Xml.Serialization;
using ReSource;

namespace PrintEstimatorScheduler.Data
{
    public partial class SchedulerInput : ReSourceObject
    {
        protected string _TaskOrigin;
        public string TaskOrigin
        {
            get { return _TaskOrigin; }
            // Unlike HumanText, null is stored here as given.
            set { _TaskOrigin = value; }
        }

        protected DateTime _StartDate;
        public DateTime StartDate
        {
            get { return _StartDate; }
            set { _StartDate = value; }
        }

        protected string _HumanText;
        public string HumanText
        {
            get { return _HumanText; }
            set { _HumanText = value ?? ""; }
        }

        protected DateTime _DueDate;
        public DateTime DueDate
        {
            get { return _DueDate; }
            set { _DueDate = value; }
        }

        protected string _CurrentUser;
        public string CurrentUser
        {
            get { return _CurrentUser; }
            // Both null and "" become "system".
            set { _CurrentUser = string.IsNullOrEmpty(value) ? "system" : value; }
        }

        protected string _DatabasePath;
        public string DatabasePath
        {
            get { return _DatabasePath; }
            // Null or "" falls back to the relative path ".\", the current directory.
            set { _DatabasePath = string.IsNullOrEmpty(value) ? ".\\" : value; }
        }

        public int TaskIndex { get; set; }

        public int CustomerId { get; set; }

        public static SchedulerInput FromString(string XmlString)
        {
            return ReSourceObject.FromString<SchedulerInput>(XmlString);
        }

        public static SchedulerInput FromXmlDocument(XmlDocument XmlDoc)
        {
            return ReSourceObject.FromXmlDocument<SchedulerInput>(XmlDoc);
        }

        #region Constructors
        public SchedulerInput()
            : base()
        {
            // Defaults are written to the fields, bypassing the setters.
            this._TaskOrigin = "Job2";
            this._StartDate = DateTime.MinValue;
            this._HumanText = "";
            this._DueDate = DateTime.MinValue;
            this._CurrentUser = "system";
            this._DatabasePath = ".\\";
        }
        #endregion
    }
}
