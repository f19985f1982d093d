using System;

namespace ReSource.Database
{
    /// <summary>
    /// Attribute to set the default value of a column
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public class ColumnDefault : System.Attribute
    {
        protected string _Default = "";
        /// <summary>
        /// The default value for the column
        /// </summary>
        public string Default
        {
            get
            {
                return _Default;
            }
            set
            {
                _Default = (value == null ? "" : value);
            }
        }
        /// <summary>
        /// Default constructor, requires default value as a set value
        /// </summary>
        /// <param name="NewDefault">Default value for the property attached to this Attribute</param>
        public ColumnDefault(string NewDefault)
        {
            this.Default = NewDefault;
        }
    }
}
