using System.Collections.Generic;

namespace ReSource.Database
{
    /// <summary>
    /// Class for storing references to IDatabase connections that are being worked with.
    /// </summary>
    public class DataServices
    {
        protected static Dictionary<string, IDatabase> _Databases = new Dictionary<string, IDatabase>();
        /// <summary>
        /// Default constructor, doesn't do anything...
        /// </summary>
        public DataServices()
        {
        }
        public static IDatabase GetService(string Key)
        {
            IDatabase toReturn = null;

            if (_Databases.ContainsKey(Key))
                toReturn = _Databases[Key];

            return toReturn;
        }
        public static bool SetService(string Key, IDatabase Value)
        {
            _Databases[Key] = Value;
            return true;
        }
    }
}
