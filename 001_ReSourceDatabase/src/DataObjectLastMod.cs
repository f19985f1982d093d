using System;
using System.Linq;

namespace ReSource.Database
{
    /// <summary>
    /// Last modified object that auto sets the LastModifiedOn and LastModifiedBy variables
    /// before ultmately save.  Not all objects will have a LastModified variable in the database
    /// so this is completely optional...
    /// </summary>
    public abstract class DataObjectLastMod : DataObject
    {
        /// <summary>
        /// Who last modified the object
        /// </summary>
        public string LastModifiedBy { get; set; }
        /// <summary>
        /// When the last modification of the object took place
        /// </summary>
        public DateTime LastModifiedOn { get; set; }
        /// <summary>
        /// Write down who created this property
        /// </summary>
        public string CreatedBy { get; set; }
        /// <summary>
        /// Stores when this object was created
        /// </summary>
        public DateTime CreatedOn { get; set; }
        /// <summary>
        /// Default constructor, inherits same constructor from DataObject
        /// </summary>
        public DataObjectLastMod() { }
        /// <summary>
        /// Constructor, inherits same constructor from DataObject
        /// </summary>
        /// <param name="Values"></param>
        public DataObjectLastMod(SerializableDictionary<string, object> Values) : base(Values) { }
        /// <summary>
        /// Using the public values or readable values set for this object (by default unless excluded),
        /// save the data to the database.  When complete, it'll set LastMofiedOn to now, and 
        /// LastOn... to "system"
        /// 
        /// Additional information that is saved to the database can be done by:
        /// Public/Read Write members
        /// Without Attributes set for ExcludeFromLoad or ExcludeFromSave
        /// </summary>
        /// <param name="SaveTo">The database you want to save to.</param>
        /// <returns>True on Success, False on Failure</returns>
        public override bool SaveChanges(IDatabase SaveTo)
        {
            return SaveChanges(SaveTo, "system");
        }
        /// <summary>
        /// Same as SaveChanges but allows for the you to set who's last to modify it.
        /// </summary>
        /// <param name="SaveTo">The database to commit changes to</param>
        /// <param name="NewLastModifiedBy">The username of the person making this change</param>
        /// <returns>True on Success, False on Failure</returns>
        public virtual bool SaveChanges(IDatabase SaveTo, string NewLastModifiedBy)
        {
            return SaveChanges(SaveTo, NewLastModifiedBy, DateTime.Now);
        }
        /// <summary>
        /// Last time we want to again save the changes to the database, but this time allow the user to determine
        /// who last saved and what "when" this object was last modified.  Often used when resubmitting the same
        /// data or when data is being generated on a remote server or to be calculated "later".
        /// </summary>
        /// <param name="SaveTo">The database to commit changes to</param>
        /// <param name="NewLastModifiedBy">The username of the person making this change</param>
        /// <param name="NewLastModifiedOn">The date/time of when the change should be logged (should be in the same timezone calculationg database returns for LastModifiedOn)</param>
        /// <returns>True on Success, False on Failure</returns>
        /// <remarks>NewLastModifiedBy is checked for NULL condition or empty string and sets itself to "system" if thats the case.</remarks>
        public bool SaveChanges(IDatabase SaveTo, string NewLastModifiedBy, DateTime NewLastModifiedOn)
        {
            this.LastModifiedBy = (String.IsNullOrEmpty(NewLastModifiedBy) ? "system" : NewLastModifiedBy);
            this.LastModifiedOn = NewLastModifiedOn;

            if (this.NewObject == true)
            {
                this.CreatedBy = this.LastModifiedBy;
                this.CreatedOn = this.LastModifiedOn;
            }

            return base.SaveChanges(SaveTo);
        }
    }
}
