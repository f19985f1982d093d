/*
 * Holds the editable data for a shipment's commodity lines (CommodityCls) and for an airborne
 * package's routing and response data (AirbornePkgInfo), both as plain property bags that a
 * data-bound UI can watch through INotifyPropertyChanged. Each class keeps private backing fields
 * behind public properties whose setters write the field and call OnPropertyChanged only when the
 * new value differs. OnPropertyChanged does two things in order: it marks the object dirty, then
 * raises PropertyChanged with the property's name. Both classes set IsDirty to true and never back
 * to false, so clearing it after a save or load is left to callers through its public setter.
 */
using System.ComponentModel;
using System.Data.OleDb;
using System.Data.Odbc;

namespace ReSourceMain
{
    /// <summary>
    /// Commodity line of a shipment. Every property goes through a compare-then-set setter, so
    /// assigning the value already held raises no event and leaves IsDirty unchanged.
    /// </summary>
    public class CommodityCls : INotifyPropertyChanged
    {               
        /// <summary>
        /// Backing fields start at the type defaults: numbers at 0 and strings at null. On a new
        /// object, assigning 0 to a numeric property or null to a string property therefore matches
        /// the field, raises no event and leaves IsDirty false.
        /// </summary>
        private int _archive;
		private decimal _packageIDNumber;
		private int _myId;
		private long _pKGId;
		private int _idx;
		private int _numPieces;
		private string _description;
		private string _manufactureCCode;
		private string _harmonizedCode;
		private string _unitQuantity;
		private string _exportLicenseNumber;
		private string _licenseExceptionSymbol;
		private string _marksandNumbers;
		private string _exportLicenseExpDate;
		private string _unitofMeasure;
		private string _eCCN;
		/// <summary>
		/// Weight is a double, so its setter's != test follows floating-point rules. Assigning NaN
		/// always counts as a change, because NaN != NaN is true, and it raises an event on every
		/// assignment.
		/// </summary>
		private double _weight;
		/// <summary>
		/// Decimal equality ignores scale, so 1.0m and 1.00m compare equal. Assigning 1.00m over a
		/// stored 1.0m raises no event and keeps the old 1.0m, with its one decimal place, in the
		/// field.
		/// </summary>
		private decimal _unitValue;
		private decimal _customsValue;

        /// <summary>
        /// The three dimensions are doubles, compared the same way as Weight. Nothing in this class
        /// checks their sign or ties their values to DimUnits.
        /// </summary>
        private double _Length;
        private double _Width;
        private double _Height;

        /// <summary>
        /// DimUnits is free text with no check against a list of units. HazardousItem is stored as
        /// an int rather than a bool, so any integer is accepted.
        /// </summary>
        private string _DimUnits;
        private int _HazardousItem;
        /// <summary>
        /// This is the first of the compare-then-set properties in this class. Every setter below
        /// follows the same shape: compare with the field, write it, then pass the property's own
        /// name as a string.
        /// </summary>
        public double Length
        {
            get { return _Length; }
            set
            {
                if (_Length != value)
                {
                    _Length = value;
                    // The string must match the property name exactly, because binding clients
                    // match on it. Renaming the property without changing this literal stops
                    // change notifications for it.
                    OnPropertyChanged("Length");
                }
            }
        }
        public double Width
        {
            get { return _Width; }
            set
            {
                if (_Width != value)
                {
                    _Width = value;
                    OnPropertyChanged("Width");
                }
            }
        }
        public double Height
        {
            get { return _Height; }
            set
            {
                if (_Height != value)
                {
                    _Height = value;
                    OnPropertyChanged("Height");
                }
            }
        }
       
        /// <summary>
        /// IsDirty is a plain auto-property, not routed through OnPropertyChanged. Setting it,
        /// including clearing it to false, raises no PropertyChanged event.
        /// </summary>
        public bool IsDirty
		{get; set;}

        /// <summary>
        /// Handlers run synchronously on whichever thread calls a setter, before the setter
        /// returns.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        public int Archive
        {
            get { return _archive; }
            set
            {
                if (_archive != value)
                {
                    _archive = value;
                    OnPropertyChanged("Archive");
                }
            }
        }

        /// <summary>
        /// PackageIDNumber is a decimal, so the scale rule on the decimal fields applies to it as
        /// well.
        /// </summary>
        public decimal PackageIDNumber
        {
            get { return _packageIDNumber; }
            set
            {
                if (_packageIDNumber != value)
                {
                    _packageIDNumber = value;
                    OnPropertyChanged("PackageIDNumber");
                }
            }
        }

        public int MyId
        {
            get { return _myId; }
            set
            {
                if (_myId != value)
                {
                    _myId = value;
                    OnPropertyChanged("MyId");
                }
            }
        }

        /// <summary>
        /// PKGId is a long here but an int in AirbornePkgInfo. Copying from this class into that
        /// one needs an explicit cast, and values outside the int range will not fit.
        /// </summary>
        public long PKGId
        {
            get { return _pKGId; }
            set
            {
                if (_pKGId != value)
                {
                    _pKGId = value;
                    OnPropertyChanged("PKGId");
                }
            }
        }

        public int Idx
        {
            get { return _idx; }
            set
            {
                if (_idx != value)
                {
                    _idx = value;
                    OnPropertyChanged("Idx");
                }
            }
        }

        public int NumPieces
        {
            get { return _numPieces; }
            set
            {
                if (_numPieces != value)
                {
                    _numPieces = value;
                    OnPropertyChanged("NumPieces");
                }
            }
        }

        /// <summary>
        /// String setters use the != operator, which compares contents ordinally and with case.
        /// "abc" to "ABC" counts as a change. So does null to "", which raises an event and sets
        /// IsDirty.
        /// </summary>
        public string Description
        {
            get { return _description; }
            set
            {
                if (_description != value)
                {
                    _description = value;
                    OnPropertyChanged("Description");
                }
            }
        }
        public string ManufactureCCode
        {
            get { return _manufactureCCode; }
            set
            {
                if (_manufactureCCode != value)
                {
                    _manufactureCCode = value;
                    OnPropertyChanged("ManufactureCCode");
                }
            }
        }
        public string HarmonizedCode
        {
            get { return _harmonizedCode; }
            set
            {
                if (_harmonizedCode != value)
                {
                    _harmonizedCode = value;
                    OnPropertyChanged("HarmonizedCode");
                }
            }
        }
        public string UnitQuantity
        {
            get { return _unitQuantity; }
            set
            {
                if (_unitQuantity != value)
                {
                    _unitQuantity = value;
                    OnPropertyChanged("UnitQuantity");
                }
            }
        }
        public string ExportLicenseNumber
        {
            get { return _exportLicenseNumber; }
            set
            {
                if (_exportLicenseNumber != value)
                {
                    _exportLicenseNumber = value;
                    OnPropertyChanged("ExportLicenseNumber");
                }
            }
        }

        public string ExportLicenseExpDate
        {
            get { return _exportLicenseExpDate; }
            set
            {
                if (_exportLicenseExpDate != value)
                {
                    _exportLicenseExpDate = value;
                    OnPropertyChanged("ExportLicenseExpDate");
                }
            }
        }

        public string MarksandNumbers
        {
            get { return _marksandNumbers; }
            set
            {
                if (_marksandNumbers != value)
                {
                    _marksandNumbers = value;
                    OnPropertyChanged("MarksandNumbers");
                }
            }
        }
        public string LicenseExceptionSymbol
        {
            get { return _licenseExceptionSymbol; }
            set
            {
                if (_licenseExceptionSymbol != value)
                {
                    _licenseExceptionSymbol = value;
                    OnPropertyChanged("LicenseExceptionSymbol");
                }
            }
        }
        public string UnitofMeasure
        {
            get { return _unitofMeasure; }
            set
            {
                if (_unitofMeasure != value)
                {
                    _unitofMeasure = value;
                    OnPropertyChanged("UnitofMeasure");
                }
            }
        }
        public string ECCN
        {
            get { return _eCCN; }
            set
            {
                if (_eCCN != value)
                {
                    _eCCN = value;
                    OnPropertyChanged("ECCN");
                }
            }
        }
        /// <summary>
        /// Weight is stored as given. No unit is attached to it, and nothing here checks its range.
        /// </summary>
        public double Weight
        {
            get { return _weight; }
            set
            {
                if (_weight != value)
                {
                    _weight = value;
                    OnPropertyChanged("Weight");
                }
            }
        }
        public decimal UnitValue
        {
            get { return _unitValue; }
            set
            {
                if (_unitValue != value)
                {
                    _unitValue = value;
                    OnPropertyChanged("UnitValue");
                }
            }
        }
        /// <summary>
        /// CustomsValue is stored on its own. Nothing in this class derives it from UnitValue or
        /// NumPieces, so changing either of those leaves CustomsValue unchanged.
        /// </summary>
        public decimal CustomsValue
        {
            get { return _customsValue; }
            set
            {
                if (_customsValue != value)
                {
                    _customsValue = value;
                    OnPropertyChanged("CustomsValue");
                }
            }
        }

        public string DimUnits
        {
            get { return _DimUnits; }
            set
            {
                if (_DimUnits != value)
                {
                    _DimUnits = value;
                    OnPropertyChanged("DimUnits");
                }
            }
        }
        public int HazardousItem
        {
            get { return _HazardousItem; }
            set
            {
                if (_HazardousItem != value)
                {
                    _HazardousItem = value;
                    OnPropertyChanged("HazardousItem");
                }
            }
        }


        /// <summary>
        /// This method is the single point where a change becomes visible. Setters call it only
        /// after the field is written, so handlers that read the property see the new value. A
        /// derived class that overrides it without calling the base version loses both the dirty
        /// flag and the event.
        /// </summary>
        protected virtual void OnPropertyChanged(string name)
        {
            // The flag is set before the event is raised, so a handler that checks IsDirty already
            // sees true.
            IsDirty = true;
            // The delegate is copied to a local first. If the last subscriber unsubscribes on
            // another thread between the null check and the call, the local copy is still non-null
            // and the call cannot throw NullReferenceException.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null) handler(this, new PropertyChangedEventArgs(name));
        }
    }
    /// <summary>
    /// Property bag for one package's routing codes, service selection, COD details and the stored
    /// server reply. It uses the same compare, set, mark-dirty and notify pattern as CommodityCls,
    /// with its own separate IsDirty flag and event.
    /// </summary>
    public class AirbornePkgInfo : INotifyPropertyChanged
    {

        /// <summary>
        /// Like CommodityCls.IsDirty, this flag is set by OnPropertyChanged and is reset only by
        /// callers. Assigning it raises no event.
        /// </summary>
        public bool IsDirty
        { get; set; }
        private  int  _archive;
		private decimal _packageIDNumber;
		private int _myId;
		/// <summary>
		/// This field is an int, unlike the long PKGId field in CommodityCls.
		/// </summary>
		private int _pKGId;
		private string _originStation;
		private string _sortCode;
		private string _hubCode;
		private string _regionalHubCode;
		private string _serviceType;
		private string _routingDay;
		private string _airbillType;
		private string _services;
		/// <summary>
		/// The COD amount is a decimal, so its setter treats values that differ only in scale as
		/// equal.
		/// </summary>
		private decimal _cODAmount;
		private string _cODPayType;
		private string _addlInfo1;
		private string _addlInfo2;
		private string _destCode;
		private string _assetDecVal;
  /// <summary>
  /// The server response is held as one string. Its setter compares the full old and new text, so
  /// large responses cost a complete string comparison on every assignment.
  /// </summary>
  private string _serverXMLResponse ;
  
  /// <summary>
  /// Subscribers receive this object as the sender and the changed property's name in the event
  /// arguments.
  /// </summary>
  public event PropertyChangedEventHandler PropertyChanged;

        public int Archive
        {
            get { return _archive; }
            set
            {
                if (_archive != value)
                {
                    _archive = value;
                    OnPropertyChanged("Archive");
                }
            }
        }

        public decimal PackageIDNumber
        {
            get { return _packageIDNumber; }
            set
            {
                if (_packageIDNumber != value)
                {
                    _packageIDNumber = value;
                    OnPropertyChanged("PackageIDNumber");
                }
            }
        }

        public int MyId
        {
            get { return _myId; }
            set
            {
                if (_myId != value)
                {
                    _myId = value;
                    OnPropertyChanged("MyId");
                }
            }
        }

        /// <summary>
        /// The same Archive, PackageIDNumber, MyId and PKGId properties as in CommodityCls, but
        /// this PKGId is an int.
        /// </summary>
        public int PKGId
        {
            get { return _pKGId; }
            set
            {
                if (_pKGId != value)
                {
                    _pKGId = value;
                    OnPropertyChanged("PKGId");
                }
            }
        }

        public string OriginStation
        {
            get { return _originStation; }
            set
            {
                if (_originStation != value)
                {
                    _originStation = value;
                    OnPropertyChanged("OriginStation");
                }
            }
        }

        public string SortCode
        {
            get { return _sortCode; }
            set
            {
                if (_sortCode != value)
                {
                    _sortCode = value;
                    OnPropertyChanged("SortCode");
                }
            }
        }
        public string HubCode
        {
            get { return _hubCode; }
            set
            {
                if (_hubCode != value)
                {
                    _hubCode = value;
                    OnPropertyChanged("HubCode");
                }
            }
        }
        public string RegionalHubCode
        {
            get { return _regionalHubCode; }
            set
            {
                if (_regionalHubCode != value)
                {
                    _regionalHubCode = value;
                    OnPropertyChanged("RegionalHubCode");
                }
            }
        }
        public string ServiceType
        {
            get { return _serviceType; }
            set
            {
                if (_serviceType != value)
                {
                    _serviceType = value;
                    OnPropertyChanged("ServiceType");
                }
            }
        }
        public string RoutingDay
        {
            get { return _routingDay; }
            set
            {
                if (_routingDay != value)
                {
                    _routingDay = value;
                    OnPropertyChanged("RoutingDay");
                }
            }
        }
        public string AirbillType
        {
            get { return _airbillType; }
            set
            {
                if (_airbillType != value)
                {
                    _airbillType = value;
                    OnPropertyChanged("AirbillType");
                }
            }
        }
        public string Services
        {
            get { return _services; }
            set
            {
                if (_services != value)
                {
                    _services = value;
                    OnPropertyChanged("Services");
                }
            }
        }
        /// <summary>
        /// Because decimal comparison ignores scale, replacing 10.5m with 10.50m raises no event
        /// and the stored value keeps its original scale.
        /// </summary>
        public decimal CODAmount
        {
            get { return _cODAmount; }
            set
            {
                if (_cODAmount != value)
                {
                    _cODAmount = value;
                    OnPropertyChanged("CODAmount");
                }
            }
        }
        public string CODPayType
        {
            get { return _cODPayType; }
            set
            {
                if (_cODPayType != value)
                {
                    _cODPayType = value;
                    OnPropertyChanged("CODPayType");
                }
            }
        }
        public string AddlInfo1
        {
            get { return _addlInfo1; }
            set
            {
                if (_addlInfo1 != value)
                {
                    _addlInfo1 = value;
                    OnPropertyChanged("AddlInfo1");
                }
            }
        }
        public string AddlInfo2
        {
            get { return _addlInfo2; }
            set
            {
                if (_addlInfo2 != value)
                {
                    _addlInfo2 = value;
                    OnPropertyChanged("AddlInfo2");
                }
            }
        }
        public string DestCode
        {
            get { return _destCode; }
            set
            {
                if (_destCode != value)
                {
                    _destCode = value;
                    OnPropertyChanged("DestCode");
                }
            }
        }
        /// <summary>
        /// AssetDecVal is held as a string, not a number, so it is compared as text: "100" and
        /// "100.00" count as different values.
        /// </summary>
        public string AssetDecVal
        {
            get { return _assetDecVal; }
            set
            {
                if (_assetDecVal != value)
                {
                    _assetDecVal = value;
                    OnPropertyChanged("AssetDecVal");
                }
            }
        }

        /// <summary>
        /// Assigning the same response text again raises no event. Any change in whitespace or case
        /// does raise one.
        /// </summary>
        public string ServerXMLResponse
        {
            get { return _serverXMLResponse; }
            set
            {
                if (_serverXMLResponse != value)
                {
                    _serverXMLResponse = value;
                    OnPropertyChanged("ServerXMLResponse");
                }
            }
        }


        /// <summary>
        /// This matches CommodityCls.OnPropertyChanged: the dirty flag is set first, then listeners
        /// are notified.
        /// </summary>
        protected virtual void OnPropertyChanged(string name)
        {
            IsDirty = true;
            PropertyChangedEventHandler handler = PropertyChanged;
            // Invoking through the local copy of the delegate avoids a NullReferenceException if
            // the last handler is removed concurrently.
            if (handler != null) handler(this,  new PropertyChangedEventArgs(name));
        }

}
}
