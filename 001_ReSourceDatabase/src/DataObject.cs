using System;
using System.Linq;
using System.Reflection;
using System.Xml.Serialization;
using System.IO;
using System.Xml;

namespace ReSource.Database
{
    /// <summary>
    /// Attribute used to tell LoadObject to ignore the property value being set
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public class ExcludeFromLoadAttribute : Attribute
    {
        /// <summary>
        /// Default constructor, no setup necessary
        /// </summary>
        public ExcludeFromLoadAttribute() { }
    }
    /// <summary>
    /// Attribute used to tell SaveChanges to ignore the property value from being saved
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public class ExcludeFromSaveAttribute : Attribute
    {
        /// <summary>
        /// Default constructor, no setup necessary
        /// </summary>
        public ExcludeFromSaveAttribute() { }
    }
    /// <summary>
    /// Used to tell SaveChanges that this property actually is the primary key value
    /// for the row
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public class PrimaryKeyAttribute : Attribute
    {
        /// <summary>
        /// Default constructor, no setup necessary
        /// </summary>
        public PrimaryKeyAttribute() { }
    }
    /// <summary>
    /// Public static class for definining what type of property this property actually
    /// is from a SQL standpoint (such as, a string is VARCHAR, but could also be LONGTEXT).
    /// This way, we can correctly identify what the value is so we can save it correctly.
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public class ColumnType : Attribute
    {
        /// <summary>
        /// Enum identifier of the property type
        /// </summary>
        public ColumnTypes DataType { get; set; }
        /// <summary>
        /// Requires the DataType when setting up so that there is always a proper
        /// saving methodology later.
        /// </summary>
        /// <param name="NewDataType"></param>
        public ColumnType(ColumnTypes NewDataType) 
        {
            this.DataType = NewDataType;
        }
    }

    /// <summary>
    /// Base class for converting database rows into objects and objects into databse rows.
    /// Useful for streamlining a lot of the database work so that the code can focus on 
    /// actuall important stuff like the application and not about database generation.
    /// </summary>
    public abstract class DataObject : IDataObject
    {
        /// <summary>
        /// A table may have different names than the class, this returns the correct table name from
        /// a global perspective if it's different than the class.
        /// </summary>
        [ExcludeFromLoad]
        [ExcludeFromSave]
        public virtual string TableName { get { return this.GetType().Name; } }
        /// <summary>
        /// Used for when saving or loading an object, need to override method.
        /// Returns where in SQL from a selection, such as "UserID=10" or "Email='user@example.com'".
        /// The overriding method does not place a "WHERE " identifier in throughout.  This is done via the
        /// override (since it's our own implemation let's us do this)
        /// </summary>
        /// <returns></returns>
        abstract public string WhereClause();
        /// <summary>
        /// Generally set to true, but will be set to false if a SaveChanges is called and
        /// data was returned.  If data was returned this means the object was inserted (so
        /// it's no longer new to the database), if not, then an Update of data occurred so
        /// this doesn't effect things at all...
        /// </summary>
        [ExcludeFromLoad]
        [ExcludeFromSave]
        public bool NewObject { get; set; }
        /// <summary>
        /// Allows access to the system via bracket syntax for referencing public members for the object.
        /// It will attempt to find the property by name with GetProperty, getting it's value via object[PropertyName.Value]
        /// </summary>
        public object this[string Key] {
            get
            {
                // To store searched for property value
                object ToReturn = null;

                // Try and find property on object
                PropertyInfo PI = null;
                if((PI = this.GetType().GetProperty(Key)) != null)
                    ToReturn = PI.GetValue(this,null);
                
                return ToReturn;
            }
        }
        /// <summary>
        /// Constructor that implies that the object is a new object, equialent to what DataObject() && LoadObject(Values) does. 
        /// 
        /// Information returned from the database can be loaded into this object by:
        /// - Public/Read Write members
        /// - Without Attributes set for ExcludeFromLoad or ExcludeFromSave
        /// </summary>
        public DataObject() 
        {
            // Track this object as a new object, if data is sent to object, this is cancelled....
            this.NewObject = true;
        }
        /// <summary>
        /// Constructor that loads object based on data from LoadObject, same as DataObject() && LoadObject(Values).
        /// 
        /// Information returned from the database can be loaded into this object by:
        /// - Public/Read Write members
        /// - Without Attributes set for ExcludeFromLoad or ExcludeFromSave
        /// </summary>
        /// <param name="Values">Values from a database select query to build up object</param>
        public DataObject(SerializableDictionary<string, object> Values) 
        {
            this.LoadObject(Values);

            // Force not a new object, since data is on it...
            this.NewObject = false;
        }
        /// <summary>
        /// Used to load an object from a database Select statement, such as Select * From TableX Where PK = 1.
        /// 
        /// Information returned from the database can be loaded into this object by:
        /// - Public/Read Write members
        /// - Without Attributes set for ExcludeFromLoad or ExcludeFromSave
        /// </summary>
        /// <param name="Values">Values from a database select query to build up object</param>
        /// <returns>Returns true on success or false on failure to load values.</returns>
        public virtual bool LoadObject(SerializableDictionary<string, object> Values)
        {
            bool successful = true;

            PropertyInfo[] PIArray = this.GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public);
            object[] Atts = null;

            // traverse through all properties for this object, check if it's an active column name fot this database
            foreach (PropertyInfo TempPI in PIArray)
            {
                try
                {
                    Atts = Attribute.GetCustomAttributes(TempPI, typeof(ExcludeFromLoadAttribute), true);

                    // if this property can be written to and  it's the column we are processing....
                    if (TempPI.CanWrite && Values.ContainsKey(TempPI.Name) && Atts.Length == 0)
                    {
                        // assign...
                        TempPI.SetValue(this, Values[TempPI.Name], null);
                    }
                }
                catch
                {
                    // The value could not be written to the property (e.g. a type that does not fit), keep loading
                    // the others but report the failure
                    successful = false;
                }
            }

            return successful;
        }
        /// <summary>
        /// Using the public values or readable values set for this object (by default unless excluded),
        /// save the data to the database.
        /// 
        /// Additional information that is saved to the database can be done by:
        /// Public/Read Write members
        /// Without Attributes set for ExcludeFromLoad or ExcludeFromSave
        /// </summary>
        /// <param name="SaveTo">The database you want to save to.</param>
        /// <returns>True on Success, False on Failure</returns>
        public virtual bool SaveChanges(IDatabase SaveTo)
        {
            bool successful = true;

            if (String.IsNullOrEmpty(this.TableName))
                return false;

            SerializableDictionary<string, object> Values = new SerializableDictionary<string, object>();

            PropertyInfo[] PIArray = this.GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public);
            object[] Atts = null;
            // traverse through all properties for this object, check if it's an active column name fot this database
            foreach (PropertyInfo TempPI in PIArray)
            {
                try
                {
                    Atts = Attribute.GetCustomAttributes(TempPI, typeof(ExcludeFromSaveAttribute), true);

                    // if this property can be written to and  it's the column we are processing....
                    if (TempPI.CanRead && Atts.Length == 0)
                    {
                        if (TempPI.PropertyType == typeof(System.DateTime) && (DateTime)TempPI.GetValue(this, null) == System.DateTime.MinValue)
                        {
                            Values[TempPI.Name] = System.DBNull.Value;
                        }
                        else
                        {
                            // assign...
                            Values[TempPI.Name] = TempPI.GetValue(this, null);

                            if (Values[TempPI.Name] == null)
                                Values[TempPI.Name] = System.DBNull.Value;
                        }
                    }
                }
                catch
                {
                    // Ignore here, sometimes we're just going to fail on a write due to the protected read/write members
                    // set values to Public since it'll read all attributes in the base class....
                }
            }


            int Result = 0;

            // Save or Update?
            if (this.NewObject == false)
                Result = SaveTo.Update(this.TableName, Values, this.WhereClause());
            else
                Result = SaveTo.Insert(this.TableName, Values);

            if (Result != 1)
                successful = false;
            else
                this.NewObject = false;

            return successful;
        }
        /// <summary>
        /// Deletes the current object from the database, and "Resets" the object for insertion.
        /// </summary>
        /// <param name="DeleteFrom"></param>
        /// <returns>True on Success, or false on Failure</returns>
        public virtual bool DeleteObject(IDatabase DeleteFrom)
        {
            bool successful = true;

            if (!this.NewObject)
            {
                if(DeleteFrom.Delete(this.TableName, this.WhereClause()) != 1)
                    successful = false;
                else
                    this.NewObject = true;
            }

            return successful;
        }

        public override string ToString()
        {
            XmlSerializer xSer = new XmlSerializer(this.GetType());
            StringWriter SW = new StringWriter();
            xSer.Serialize(SW, this);

            return SW.ToString();
        }

        public XmlDocument ToXmlDocument()
        {
            XmlDocument xDoc = new XmlDocument();
            xDoc.LoadXml(this.ToString());
            return xDoc;
        }
        /// <summary>
        /// Tries to deserialize a Xml Document into an object.  Use: "DataObject newObj = DataObject.FromXmlDocument[DataObject](newXmlDoc);"
        /// </summary>
        /// <param name="XmlDoc">The XML Document containing the serialized object</param>
        /// <returns>An object of the object type inputed</returns>
        public static T FromXmlDocument<T>(XmlDocument XmlDoc)
        {
            System.Xml.Serialization.XmlSerializer xS = new System.Xml.Serialization.XmlSerializer(typeof(T));
            return (T)xS.Deserialize(new XmlNodeReader(XmlDoc));
        }
        /// <summary>
        /// Tries to deserialize a Xml string of an object into an object.  Use: "DataObject newObj = DataObject.FromString[DataObject](XmlString);"
        /// </summary>
        /// <param name="XmlString">The XML string of the object</param>
        /// <returns>An object of the object type inputed</returns>
        public static T FromString<T>(string XmlString)
        {
            System.Xml.Serialization.XmlSerializer xS = new System.Xml.Serialization.XmlSerializer(typeof(T));
            return (T)xS.Deserialize(new StringReader(XmlString));
        }
    }
}
