/*
 * Holds one package row from the PKGPackages table as change-notifying properties and loads it,
 * with its address, commodity, special-service and carrier extension rows, through OLE DB. ReadPkg
 * selects the row by MyId and copies its columns into the properties, mostly through the Safe*
 * converters. It then uses the loaded counts to decide which child readers to call:
 * ReadDestinationAddress fills the two address objects made by the constructor, and the other
 * readers append to lists. Setters that raise PropertyChanged also set IsDirty. The Insert*
 * methods write a tracking number or label data back; the label writers use the current
 * PackageIDNumber, so load or set it first. Most database methods return -1 instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Data;
using System.Data.OleDb;

namespace ReSourceMain
{
    /// <summary>
    /// Most setters raise PropertyChanged only when the value really changes, so listeners and
    /// IsDirty follow edits made both by callers and by ReadPkg.
    /// </summary>
    public class PkgPackages : INotifyPropertyChanged
    {
        #region DataProperties
        /// <summary>
        /// Only this class can set it, and the only assignment here sets it to true inside
        /// OnPropertyChanged. After a ReadPkg that moved any notifying property away from its
        /// previous value, it therefore reads true.
        /// </summary>
        public bool IsDirty { get; private set; }
        /// <summary>
        /// Package Table Fields
        /// </summary>
        /// 
        protected Int32 _archive;
        /// <summary>
        /// ReadPkg reads no Archive column for the package itself, so this stays 0 unless a caller
        /// sets it; the child readers load their own Archive values into their list items.
        /// </summary>
        public Int32 Archive
        {
            get { return _archive; }
            set
            {
                // Comparing before assigning means that storing the current value again raises no
                // event and leaves IsDirty as it was. The same guard is used by every setter that
                // calls OnPropertyChanged.
                if (_archive != value)
                {
                    _archive = value;
                    OnPropertyChanged("Archive");
                }
            }
        }

        protected Int32 _manifestMode;
        /// <summary>
        /// Loaded by ReadPkg through SafeInt, so an empty or non-integer column gives 0 rather than
        /// an error.
        /// </summary>
        public Int32 ManifestMode
        {
            get { return _manifestMode; }
            set
            {
                if (_manifestMode != value)
                {
                    _manifestMode = value;
                    OnPropertyChanged("ManifestMode");
                }
            }
        }

        protected Int32 _oddShape;
        public Int32 OddShape
        {
            get { return _oddShape; }
            set
            {
                if (_oddShape != value)
                {
                    _oddShape = value;
                    OnPropertyChanged("OddShape");
                }
            }
        }

        protected Int32 _carrierIndex;
        public Int32 CarrierIndex
        {
            get { return _carrierIndex; }
            set
            {
                if (_carrierIndex != value)
                {
                    _carrierIndex = value;
                    OnPropertyChanged("CarrierIndex");
                }
            }
        }

        

        protected Int32 _groupIDNumber;
        public Int32 GroupIDNumber
        {
            get { return _groupIDNumber; }
            set
            {
                if (_groupIDNumber != value)
                {
                    _groupIDNumber = value;
                    OnPropertyChanged("GroupIDNumber");
                }
            }
        }

        protected Int64 _PKGId;
        /// <summary>
        /// Loaded from the MyId column with Convert.ToInt64 rather than SafeInt, so an empty value
        /// makes ReadPkg fail with -1. ReadPkg sets it before the child reads because each child
        /// reader uses it as its PkgId filter.
        /// </summary>
        public Int64 PKGId
        {
            get { return _PKGId; }
            set
            {
                if (_PKGId != value)
                {
                    _PKGId = value;
                    OnPropertyChanged("PKGId");
                }
            }
        }

        protected Decimal _packageIDNumber;
        /// <summary>
        /// Decimal equality ignores scale, so setting 5.00 after 5.0 counts as no change: no event
        /// is raised and the stored value keeps the 5.0 form. The label writers read this property
        /// when they insert or update a PKGFedExExt row.
        /// </summary>
        public Decimal PackageIDNumber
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

        protected DateTime _processDate;
        /// <summary>
        /// ReadPkg loads this with Convert.ToDateTime on the column text. A null column arrives as
        /// an empty string, which that call rejects, so ReadPkg returns -1 and keeps the properties
        /// it has set so far. DateTime equality compares ticks only, so a value differing only in
        /// Kind raises no event.
        /// </summary>
        public DateTime ProcessDate
        {
            get { return _processDate; }
            set
            {
                if (_processDate != value)
                {
                    _processDate = value;
                    OnPropertyChanged("ProcessDate");
                }
            }
        }

        protected Double _dblProcessDate;
        /// <summary>
        /// Read from its own DblProcessDate column through SafeDouble; nothing in this class
        /// derives it from ProcessDate or keeps the two in step.
        /// </summary>
        public Double DblProcessDate
        {
            get { return _dblProcessDate; }
            set
            {
                if (_dblProcessDate != value)
                {
                    _dblProcessDate = value;
                    OnPropertyChanged("DblProcessDate");
                }
            }
        }

        protected DateTime _pickupDate;
        /// <summary>
        /// Loaded the same way as ProcessDate, so a null PickupDate column also ends ReadPkg with
        /// -1.
        /// </summary>
        public DateTime PickupDate
        {
            get { return _pickupDate; }
            set
            {
                if (_pickupDate != value)
                {
                    _pickupDate = value;
                    OnPropertyChanged("PickupDate");
                }
            }
        }

        protected Double _dblPickupDate;
        /// <summary>
        /// A null or unparsable DblPickupDate column loads as 0 through SafeDouble.
        /// </summary>
        public Double DblPickupDate
        {
            get { return _dblPickupDate; }
            set
            {
                if (_dblPickupDate != value)
                {
                    _dblPickupDate = value;
                    OnPropertyChanged("DblPickupDate");
                }
            }
        }

        protected String _carrierName;
        /// <summary>
        /// String comparison here is ordinal and case-sensitive, so changing "Acme" to "ACME"
        /// counts as a change. A null database column loads as an empty string, not null, because
        /// DBNull converts to an empty string.
        /// </summary>
        public String CarrierName
        {
            get { return _carrierName; }
            set
            {
                if (_carrierName != value)
                {
                    _carrierName = value;
                    OnPropertyChanged("CarrierName");
                }
            }
        }

        protected String _serviceName;
        public String ServiceName
        {
            get { return _serviceName; }
            set
            {
                if (_serviceName != value)
                {
                    _serviceName = value;
                    OnPropertyChanged("ServiceName");
                }
            }
        }

        protected String _manifestName;
        public String ManifestName
        {
            get { return _manifestName; }
            set
            {
                if (_manifestName != value)
                {
                    _manifestName = value;
                    OnPropertyChanged("ManifestName");
                }
            }
        }

        protected String _transServName;
        public String TransServName
        {
            get { return _transServName; }
            set
            {
                if (_transServName != value)
                {
                    _transServName = value;
                    OnPropertyChanged("TransServName");
                }
            }
        }

        protected String _packaging;
        public String Packaging
        {
            get { return _packaging; }
            set
            {
                if (_packaging != value)
                {
                    _packaging = value;
                    OnPropertyChanged("Packaging");
                }
            }
        }

        protected String _clerkId;
        public String ClerkId
        {
            get { return _clerkId; }
            set
            {
                if (_clerkId != value)
                {
                    _clerkId = value;
                    OnPropertyChanged("ClerkId");
                }
            }
        }

        protected Int32 _node;
        /// <summary>
        /// Loaded through SafeInt, so "7.0" or an empty column both give 0.
        /// </summary>
        public Int32 Node
        {
            get { return _node; }
            set
            {
                if (_node != value)
                {
                    _node = value;
                    OnPropertyChanged("Node");
                }
            }
        }

        protected String _destShipNo;
        public String DestShipNo
        {
            get { return _destShipNo; }
            set
            {
                if (_destShipNo != value)
                {
                    _destShipNo = value;
                    OnPropertyChanged("DestShipNo");
                }
            }
        }

        protected String _orgName;
        public String OrgName
        {
            get { return _orgName; }
            set
            {
                if (_orgName != value)
                {
                    _orgName = value;
                    OnPropertyChanged("OrgName");
                }
            }
        }

        protected String _invCode;
        public String InvCode
        {
            get { return _invCode; }
            set
            {
                if (_invCode != value)
                {
                    _invCode = value;
                    OnPropertyChanged("InvCode");
                }
            }
        }

        protected Int32 _multiNum;
        public Int32 MultiNum
        {
            get { return _multiNum; }
            set
            {
                if (_multiNum != value)
                {
                    _multiNum = value;
                    OnPropertyChanged("MultiNum");
                }
            }
        }

        protected Int32 _numPkgs;
        public Int32 NumPkgs
        {
            get { return _numPkgs; }
            set
            {
                if (_numPkgs != value)
                {
                    _numPkgs = value;
                    OnPropertyChanged("NumPkgs");
                }
            }
        }

        protected String _trackNo;
        /// <summary>
        /// ReadPkg loads this from the row. InsertTrackingNo writes its own TrackNo parameter to
        /// the database and leaves this property unchanged.
        /// </summary>
        public String TrackNo
        {
            get { return _trackNo; }
            set
            {
                if (_trackNo != value)
                {
                    _trackNo = value;
                    OnPropertyChanged("TrackNo");
                }
            }
        }

        protected String _status;
        public String Status
        {
            get { return _status; }
            set
            {
                if (_status != value)
                {
                    _status = value;
                    OnPropertyChanged("Status");
                }
            }
        }

        protected String _voided;
        public String Voided
        {
            get { return _voided; }
            set
            {
                if (_voided != value)
                {
                    _voided = value;
                    OnPropertyChanged("Voided");
                }
            }
        }

        protected String _zone;
        public String Zone
        {
            get { return _zone; }
            set
            {
                if (_zone != value)
                {
                    _zone = value;
                    OnPropertyChanged("Zone");
                }
            }
        }

        protected String _deptName;
        public String DeptName
        {
            get { return _deptName; }
            set
            {
                if (_deptName != value)
                {
                    _deptName = value;
                    OnPropertyChanged("DeptName");
                }
            }
        }

        protected Int32 _deptNum;
        public Int32 DeptNum
        {
            get { return _deptNum; }
            set
            {
                if (_deptNum != value)
                {
                    _deptNum = value;
                    OnPropertyChanged("DeptNum");
                }
            }
        }

        protected String _jobName;
        public String JobName
        {
            get { return _jobName; }
            set
            {
                if (_jobName != value)
                {
                    _jobName = value;
                    OnPropertyChanged("JobName");
                }
            }
        }

        protected Int32 _jobNum;
        public Int32 JobNum
        {
            get { return _jobNum; }
            set
            {
                if (_jobNum != value)
                {
                    _jobNum = value;
                    OnPropertyChanged("JobNum");
                }
            }
        }

        protected String _pONum;
        public String PONum
        {
            get { return _pONum; }
            set
            {
                if (_pONum != value)
                {
                    _pONum = value;
                    OnPropertyChanged("PONum");
                }
            }
        }

        protected Double _scaleWeight;
        /// <summary>
        /// Comparing doubles with != means NaN never equals itself, so assigning NaN raises
        /// PropertyChanged and sets IsDirty every time, even if the stored value is already NaN.
        /// </summary>
        public Double ScaleWeight
        {
            get { return _scaleWeight; }
            set
            {
                if (_scaleWeight != value)
                {
                    _scaleWeight = value;
                    OnPropertyChanged("ScaleWeight");
                }
            }
        }

        protected Double _rateWeight;
        public Double RateWeight
        {
            get { return _rateWeight; }
            set
            {
                if (_rateWeight != value)
                {
                    _rateWeight = value;
                    OnPropertyChanged("RateWeight");
                }
            }
        }

        protected Double _uPSWeight;
        public Double UPSWeight
        {
            get { return _uPSWeight; }
            set
            {
                if (_uPSWeight != value)
                {
                    _uPSWeight = value;
                    OnPropertyChanged("UPSWeight");
                }
            }
        }

        protected Decimal _listCharge;
        /// <summary>
        /// Loaded through SafeDecimal, which parses with the current culture's separators and gives
        /// 0 for empty or rejected text.
        /// </summary>
        public Decimal ListCharge
        {
            get { return _listCharge; }
            set
            {
                if (_listCharge != value)
                {
                    _listCharge = value;
                    OnPropertyChanged("ListCharge");
                }
            }
        }

        protected Decimal _discCharge;
        public Decimal DiscCharge
        {
            get { return _discCharge; }
            set
            {
                if (_discCharge != value)
                {
                    _discCharge = value;
                    OnPropertyChanged("DiscCharge");
                }
            }
        }

        protected Decimal _retailCharge;
        public Decimal RetailCharge
        {
            get { return _retailCharge; }
            set
            {
                if (_retailCharge != value)
                {
                    _retailCharge = value;
                    OnPropertyChanged("RetailCharge");
                }
            }
        }

        protected Double _contentsValue;
        public Double ContentsValue
        {
            get { return _contentsValue; }
            set
            {
                if (_contentsValue != value)
                {
                    _contentsValue = value;
                    OnPropertyChanged("ContentsValue");
                }
            }
        }

        protected String _billType;
        public String BillType
        {
            get { return _billType; }
            set
            {
                if (_billType != value)
                {
                    _billType = value;
                    OnPropertyChanged("BillType");
                }
            }
        }

        protected Decimal _dimFactor;
        public Decimal DimFactor
        {
            get { return _dimFactor; }
            set
            {
                if (_dimFactor != value)
                {
                    _dimFactor = value;
                    OnPropertyChanged("DimFactor");
                }
            }
        }

        protected String _units;
        public String Units
        {
            get { return _units; }
            set
            {
                if (_units != value)
                {
                    _units = value;
                    OnPropertyChanged("Units");
                }
            }
        }

        protected String _routingCode;
        public String RoutingCode
        {
            get { return _routingCode; }
            set
            {
                if (_routingCode != value)
                {
                    _routingCode = value;
                    OnPropertyChanged("RoutingCode");
                }
            }
        }

        protected DateTime _delvDate;
        /// <summary>
        /// Loaded with Convert.ToDateTime like ProcessDate, so a null column ends ReadPkg with -1.
        /// </summary>
        public DateTime DelvDate
        {
            get { return _delvDate; }
            set
            {
                if (_delvDate != value)
                {
                    _delvDate = value;
                    OnPropertyChanged("DelvDate");
                }
            }
        }

        protected DateTime _delvTime;
        /// <summary>
        /// Also parsed with Convert.ToDateTime; if the column text holds only a time, parsing fills
        /// in the current date, so the date part carries no stored meaning.
        /// </summary>
        public DateTime DelvTime
        {
            get { return _delvTime; }
            set
            {
                if (_delvTime != value)
                {
                    _delvTime = value;
                    OnPropertyChanged("DelvTime");
                }
            }
        }

        protected Double _dblDelvDate;
        public Double DblDelvDate
        {
            get { return _dblDelvDate; }
            set
            {
                if (_dblDelvDate != value)
                {
                    _dblDelvDate = value;
                    OnPropertyChanged("DblDelvDate");
                }
            }
        }

        protected DateTime _realDelvDate;
        /// <summary>
        /// Unlike DelvDate, ReadPkg maps a null column to DateTime.MinValue, so MinValue here means
        /// no recorded date rather than a failed read.
        /// </summary>
        public DateTime RealDelvDate
        {
            get { return _realDelvDate; }
            set
            {
                if (_realDelvDate != value)
                {
                    _realDelvDate = value;
                    OnPropertyChanged("RealDelvDate");
                }
            }
        }

        protected DateTime _realDelvTime;
        /// <summary>
        /// Follows the same null-to-DateTime.MinValue rule as RealDelvDate.
        /// </summary>
        public DateTime RealDelvTime
        {
            get { return _realDelvTime; }
            set
            {
                if (_realDelvTime != value)
                {
                    _realDelvTime = value;
                    OnPropertyChanged("RealDelvTime");
                }
            }
        }

        protected Double _realDblDelvDate;
        /// <summary>
        /// SafeDouble loads a null column as 0, so 0 here and MinValue in RealDelvDate appear
        /// together when nothing is recorded.
        /// </summary>
        public Double RealDblDelvDate
        {
            get { return _realDblDelvDate; }
            set
            {
                if (_realDblDelvDate != value)
                {
                    _realDblDelvDate = value;
                    OnPropertyChanged("RealDblDelvDate");
                }
            }
        }

        protected String _ovrDim;
        public String OvrDim
        {
            get { return _ovrDim; }
            set
            {
                if (_ovrDim != value)
                {
                    _ovrDim = value;
                    OnPropertyChanged("OvrDim");
                }
            }
        }

        protected String _didLabel;
        public String DidLabel
        {
            get { return _didLabel; }
            set
            {
                if (_didLabel != value)
                {
                    _didLabel = value;
                    OnPropertyChanged("DidLabel");
                }
            }
        }

        protected Decimal _manifestNum;
        /// <summary>
        /// Decimal, loaded through SafeDecimal; text in exponent form such as "1E3" is rejected by
        /// decimal parsing and loads as 0.
        /// </summary>
        public Decimal ManifestNum
        {
            get { return _manifestNum; }
            set
            {
                if (_manifestNum != value)
                {
                    _manifestNum = value;
                    OnPropertyChanged("ManifestNum");
                }
            }
        }

        protected String _carServId;
        public String CarServId
        {
            get { return _carServId; }
            set
            {
                if (_carServId != value)
                {
                    _carServId = value;
                    OnPropertyChanged("CarServId");
                }
            }
        }

        protected String _carServAbbrv;
        public String CarServAbbrv
        {
            get { return _carServAbbrv; }
            set
            {
                if (_carServAbbrv != value)
                {
                    _carServAbbrv = value;
                    OnPropertyChanged("CarServAbbrv");
                }
            }
        }

        protected String _carServText0;
        public String CarServText0
        {
            get { return _carServText0; }
            set
            {
                if (_carServText0 != value)
                {
                    _carServText0 = value;
                    OnPropertyChanged("CarServText0");
                }
            }
        }

        protected String _carServText1;
        public String CarServText1
        {
            get { return _carServText1; }
            set
            {
                if (_carServText1 != value)
                {
                    _carServText1 = value;
                    OnPropertyChanged("CarServText1");
                }
            }
        }

        protected String _carServText2;
        public String CarServText2
        {
            get { return _carServText2; }
            set
            {
                if (_carServText2 != value)
                {
                    _carServText2 = value;
                    OnPropertyChanged("CarServText2");
                }
            }
        }

        protected String _carServText3;
        public String CarServText3
        {
            get { return _carServText3; }
            set
            {
                if (_carServText3 != value)
                {
                    _carServText3 = value;
                    OnPropertyChanged("CarServText3");
                }
            }
        }

        protected String _contentsDesc;
        public String ContentsDesc
        {
            get { return _contentsDesc; }
            set
            {
                if (_contentsDesc != value)
                {
                    _contentsDesc = value;
                    OnPropertyChanged("ContentsDesc");
                }
            }
        }

        protected String _comment;
        public String Comment
        {
            get { return _comment; }
            set
            {
                if (_comment != value)
                {
                    _comment = value;
                    OnPropertyChanged("Comment");
                }
            }
        }

        protected String _orgCustNo;
        public String OrgCustNo
        {
            get { return _orgCustNo; }
            set
            {
                if (_orgCustNo != value)
                {
                    _orgCustNo = value;
                    OnPropertyChanged("OrgCustNo");
                }
            }
        }

        protected String _freightClass;
        public String FreightClass
        {
            get { return _freightClass; }
            set
            {
                if (_freightClass != value)
                {
                    _freightClass = value;
                    OnPropertyChanged("FreightClass");
                }
            }
        }

        protected Int32 _carrierNumber;
        /// <summary>
        /// Loaded through SafeInt, so bad text gives 0 here, whereas ServiceNumber below fails the
        /// whole read.
        /// </summary>
        public Int32 CarrierNumber
        {
            get { return _carrierNumber; }
            set
            {
                if (_carrierNumber != value)
                {
                    _carrierNumber = value;
                    OnPropertyChanged("CarrierNumber");
                }
            }
        }

        protected Int32 _serviceNumber;
        /// <summary>
        /// ReadPkg loads this with Convert.ToInt32 instead of SafeInt, so an empty or non-integer
        /// column ends the read with -1 rather than yielding 0.
        /// </summary>
        public Int32 ServiceNumber
        {
            get { return _serviceNumber; }
            set
            {
                if (_serviceNumber != value)
                {
                    _serviceNumber = value;
                    OnPropertyChanged("ServiceNumber");
                }
            }
        }

        protected Int32 _categoryNumber;
        public Int32 CategoryNumber
        {
            get { return _categoryNumber; }
            set
            {
                if (_categoryNumber != value)
                {
                    _categoryNumber = value;
                    OnPropertyChanged("CategoryNumber");
                }
            }
        }

        protected Int32 _domIntl;
        public Int32 DomIntl
        {
            get { return _domIntl; }
            set
            {
                if (_domIntl != value)
                {
                    _domIntl = value;
                    OnPropertyChanged("DomIntl");
                }
            }
        }

        protected Decimal _discountAmnt;
        public Decimal DiscountAmnt
        {
            get { return _discountAmnt; }
            set
            {
                if (_discountAmnt != value)
                {
                    _discountAmnt = value;
                    OnPropertyChanged("DiscountAmnt");
                }
            }
        }

        protected Decimal _surCharge;
        public Decimal SurCharge
        {
            get { return _surCharge; }
            set
            {
                if (_surCharge != value)
                {
                    _surCharge = value;
                    OnPropertyChanged("SurCharge");
                }
            }
        }

        protected String _containerType;
        public String ContainerType
        {
            get { return _containerType; }
            set
            {
                if (_containerType != value)
                {
                    _containerType = value;
                    OnPropertyChanged("ContainerType");
                }
            }
        }

        protected String _docOnlyFlag;
        /// <summary>
        /// ReadPkg does not load this column, so it keeps whatever value a caller set.
        /// </summary>
        public String DocOnlyFlag
        {
            get { return _docOnlyFlag; }
            set
            {
                if (_docOnlyFlag != value)
                {
                    _docOnlyFlag = value;
                    OnPropertyChanged("DocOnlyFlag");
                }
            }
        }

        protected String _serviceCommitment;
        public String ServiceCommitment
        {
            get { return _serviceCommitment; }
            set
            {
                if (_serviceCommitment != value)
                {
                    _serviceCommitment = value;
                    OnPropertyChanged("ServiceCommitment");
                }
            }
        }

        /// <summary>
        /// Its backing field _termsOfSale is declared further down, beside _miles, and is private
        /// rather than protected like the fields of most earlier properties.
        /// </summary>
        public String TermsOfSale
        {
            get { return _termsOfSale; }
            set
            {
                if (_termsOfSale != value)
                {
                    _termsOfSale = value;
                    OnPropertyChanged("TermsOfSale");
                }
            }
        }

        protected Int32 _numAddresses;
        /// <summary>
        /// ReadPkg calls ReadDestinationAddress only when this is above 0. The count is used only
        /// as a gate: with 1 or 5 the reader fetches the same CON and RTN rows, and with 0 the
        /// address objects keep their earlier values.
        /// </summary>
        public Int32 NumAddresses
        {
            get { return _numAddresses; }
            set
            {
                if (_numAddresses != value)
                {
                    _numAddresses = value;
                    OnPropertyChanged("NumAddresses");
                }
            }
        }

        protected Int32 _numSpecials;
        /// <summary>
        /// Gates ReadSpecials in ReadPkg; with 0, specials are not read even if PKGSpecials holds
        /// rows for this package.
        /// </summary>
        public Int32 NumSpecials
        {
            get { return _numSpecials; }
            set
            {
                if (_numSpecials != value)
                {
                    _numSpecials = value;
                    OnPropertyChanged("NumSpecials");
                }
            }
        }

        protected Int32 _numCommodities;
        /// <summary>
        /// Gates ReadCommodities; for example, a value of 0 leaves commodities empty even when
        /// PKGCommodities has rows for the package.
        /// </summary>
        public Int32 NumCommodities
        {
            get { return _numCommodities; }
            set
            {
                if (_numCommodities != value)
                {
                    _numCommodities = value;
                    OnPropertyChanged("NumCommodities");
                }
            }
        }

        protected Int32 _numFedExExt;
        /// <summary>
        /// Gates ReadFedExInfo in ReadPkg; only a value above 0 fills fedexInfo.
        /// </summary>
        public Int32 NumFedExExt
        {
            get { return _numFedExExt; }
            set
            {
                if (_numFedExExt != value)
                {
                    _numFedExExt = value;
                    OnPropertyChanged("NumFedExExt");
                }
            }
        }

        protected Int32 _numUPSExt;
        public Int32 NumUPSExt
        {
            get { return _numUPSExt; }
            set
            {
                if (_numUPSExt != value)
                {
                    _numUPSExt = value;
                    OnPropertyChanged("NumUPSExt");
                }
            }
        }

        protected Int32 _numCustPackExt;
        public Int32 NumCustPackExt
        {
            get { return _numCustPackExt; }
            set
            {
                if (_numCustPackExt != value)
                {
                    _numCustPackExt = value;
                    OnPropertyChanged("NumCustPackExt");
                }
            }
        }

        protected Int32 _serviceIndex;
        public Int32 ServiceIndex
        {
            get { return _serviceIndex; }
            set
            {
                if (_serviceIndex != value)
                {
                    _serviceIndex = value;
                    OnPropertyChanged("ServiceIndex");
                }
            }
        }

        protected Int32 _numAirborneExt;
        /// <summary>
        /// Gates ReadAirBorneInfo in ReadPkg; only a value above 0 fills AirBorneInfo.
        /// </summary>
        public Int32 NumAirborneExt
        {
            get { return _numAirborneExt; }
            set
            {
                if (_numAirborneExt != value)
                {
                    _numAirborneExt = value;
                    OnPropertyChanged("NumAirborneExt");
                }
            }
        }

        protected Int32 _pOSReceiptNum;
        /// <summary>
        /// Loaded through SafeInt; receipt numbers outside the Int32 range give 0.
        /// </summary>
        public Int32 POSReceiptNum
        {
            get { return _pOSReceiptNum; }
            set
            {
                if (_pOSReceiptNum != value)
                {
                    _pOSReceiptNum = value;
                    OnPropertyChanged("POSReceiptNum");
                }
            }
        }

        protected Decimal _shipmentIDNumber;
        /// <summary>
        /// Decimal key loaded through SafeDecimal, so a null column gives 0.
        /// </summary>
        public Decimal ShipmentIDNumber
        {
            get { return _shipmentIDNumber; }
            set
            {
                if (_shipmentIDNumber != value)
                {
                    _shipmentIDNumber = value;
                    OnPropertyChanged("ShipmentIDNumber");
                }
            }
        }

        protected Int32 _serviceIDNumber;
        public Int32 ServiceIDNumber
        {
            get { return _serviceIDNumber; }
            set
            {
                if (_serviceIDNumber != value)
                {
                    _serviceIDNumber = value;
                    OnPropertyChanged("ServiceIDNumber");
                }
            }
        }

        protected String _rateFileName;
        public String RateFileName
        {
            get { return _rateFileName; }
            set
            {
                if (_rateFileName != value)
                {
                    _rateFileName = value;
                    OnPropertyChanged("RateFileName");
                }
            }
        }

        protected Decimal _mailboxForwardingFee;
        public Decimal MailboxForwardingFee
        {
            get { return _mailboxForwardingFee; }
            set
            {
                if (_mailboxForwardingFee != value)
                {
                    _mailboxForwardingFee = value;
                    OnPropertyChanged("MailboxForwardingFee");
                }
            }
        }

        protected String _mMWeight;
        /// <summary>
        /// Held as text, unlike the double weights above, so ReadPkg copies the column without
        /// parsing.
        /// </summary>
        public String MMWeight
        {
            get { return _mMWeight; }
            set
            {
                if (_mMWeight != value)
                {
                    _mMWeight = value;
                    OnPropertyChanged("MMWeight");
                }
            }
        }

        protected Decimal _nonDiscCharge;
        /// <summary>
        /// These discount values are loaded independently through SafeDecimal; nothing in this
        /// class calculates one from another.
        /// </summary>
        public Decimal NonDiscCharge
        {
            get { return _nonDiscCharge; }
            set
            {
                if (_nonDiscCharge != value)
                {
                    _nonDiscCharge = value;
                    OnPropertyChanged("NonDiscCharge");
                }
            }
        }

        protected Decimal _discPercentage;
        public Decimal DiscPercentage
        {
            get { return _discPercentage; }
            set
            {
                if (_discPercentage != value)
                {
                    _discPercentage = value;
                    OnPropertyChanged("DiscPercentage");
                }
            }
        }

        protected Decimal _discAmount;
        public Decimal DiscAmount
        {
            get { return _discAmount; }
            set
            {
                if (_discAmount != value)
                {
                    _discAmount = value;
                    OnPropertyChanged("DiscAmount");
                }
            }
        }

        protected Decimal _discLessAmount;
        public Decimal DiscLessAmount
        {
            get { return _discLessAmount; }
            set
            {
                if (_discLessAmount != value)
                {
                    _discLessAmount = value;
                    OnPropertyChanged("DiscLessAmount");
                }
            }
        }

        /// <summary>
        /// Public fields rather than properties, so replacing the objects raises no
        /// PropertyChanged. The constructor creates both, and ReadDestinationAddress overwrites
        /// their members in place from the CON and RTN rows.
        /// </summary>
        public AddressCls destAddr;
        public AddressCls RTNAddr;
        public List<CommodityCls> commodity;
        /// <summary>
        /// Filled by ReadCommodities in Idx order. Entries are appended and the list is not cleared
        /// before a read, so reading twice into the same instance holds both sets.
        /// </summary>
        public List<CommodityCls> commodities{get;set;}
        /// <summary>
        /// Filled by ReadSpecials in the order the provider returns rows; IsSpecialSet reports
        /// positions in this order.
        /// </summary>
        public List<SpecialsCls> specials { get; set; }
        /// <summary>
        /// Appended to by ReadFedExInfo, one entry per PkgFedExExt row for the package.
        /// </summary>
        public List<FedExInfo> fedexInfo { get; set; }
        /// <summary>
        /// Appended to by ReadAirBorneInfo, one entry per PKGAirborneExt row for the package.
        /// </summary>
        public List<AirbornePkgInfo> AirBorneInfo { get; set; }

        protected Int32 _NumberOfPallets;
        public Int32 NumberOfPallets
        {
            get { return _NumberOfPallets; }
            set
            {
                if (_NumberOfPallets != value)
                {
                    _NumberOfPallets = value;
                    OnPropertyChanged("NumberOfPallets");
                }
            }
        }

        protected Int32 _Palletized;
        /// <summary>
        /// Int32 flag loaded through SafeInt, so text such as "True" or "1.0" loads as 0.
        /// </summary>
        public Int32 Palletized
        {
            get { return _Palletized; }
            set
            {
                if (_Palletized != value)
                {
                    _Palletized = value;
                    OnPropertyChanged("Palletized");
                }
            }
        }

        protected Int32 _Stackable;
        public Int32 Stackable
        {
            get { return _Stackable; }
            set
            {
                if (_Stackable != value)
                {
                    _Stackable = value;
                    OnPropertyChanged("Stackable");
                }
            }
        }

        protected String _ShipmentInstructions;
        public String ShipmentInstructions
        {
            get { return _ShipmentInstructions; }
            set
            {
                if (_ShipmentInstructions != value)
                {
                    _ShipmentInstructions = value;
                    OnPropertyChanged("ShipmentInstructions");
                }
            }
        }

        private bool _DestResChk;
        /// <summary>
        /// Plain setter: changes raise no PropertyChanged and do not set IsDirty. ReadPkg loads it
        /// with Convert.ToBoolean, which accepts only "True" or "False" text in any case; empty or
        /// numeric text such as "1" throws, and ReadPkg returns -1.
        /// </summary>
        public bool DestResChk
        {
            get { return _DestResChk; }
            set { _DestResChk = value; }
        }

        private String _DestShippedFor;
        /// <summary>
        /// Plain setter like DestResChk, so listeners are not told of changes and IsDirty is
        /// unaffected.
        /// </summary>
        public String DestShippedFor
        {
            get { return _DestShippedFor; }
            set { _DestShippedFor = value; }
        }

        private String _ShipmentSCAC;
        /// <summary>
        /// ReadPkg assigns this early, before the long run of other columns, so it is already set
        /// if a later conversion fails.
        /// </summary>
        public String ShipmentSCAC
        {
            get { return _ShipmentSCAC; }
            set
            {
                if (_ShipmentSCAC != value)
                {
                    _ShipmentSCAC = value;
                    OnPropertyChanged("ShipmentSCAC");
                }
            }
        }

        private String _ShipperNumber;
        public String ShipperNumber
        {
            get { return _ShipperNumber; }
            set
            {
                if (_ShipperNumber != value)
                {
                    _ShipperNumber = value;
                    OnPropertyChanged("ShipperNumber");
                }
            }
        }

        protected Decimal _LinearFt;
        /// <summary>
        /// Decimal loaded through SafeDecimal; 0 when the column is null.
        /// </summary>
        public Decimal LinearFt
        {
            get { return _LinearFt; }
            set
            {
                if (_LinearFt != value)
                {
                    _LinearFt = value;
                    OnPropertyChanged("LinearFt");
                }
            }
        }

        private double _Size0;
        /// <summary>
        /// Size0, Size1 and Size2 are each loaded through SafeDouble from columns of the same
        /// names, 0 when null.
        /// </summary>
        public double Size0
        {
            get { return _Size0; }
            set
            {
                if (_Size0 != value)
                {
                    _Size0 = value;
                    OnPropertyChanged("Size0");
                }
            }
        }

        private double _Size1;
        public double Size1
        {
            get { return _Size1; }
            set
            {
                if (_Size1 != value)
                {
                    _Size1 = value;
                    OnPropertyChanged("Size1");
                }
            }
        }

        private double _Size2;
        public double Size2
        {
            get { return _Size2; }
            set
            {
                if (_Size2 != value)
                {
                    _Size2 = value;
                    OnPropertyChanged("Size2");
                }
            }
        }

        /// <summary>
        /// Backing field for TermsOfSale, declared here rather than beside its property.
        /// </summary>
        private String _termsOfSale;
        private Int32 _miles;
        /// <summary>
        /// Loaded through SafeInt, so a fractional mileage such as "12.5" loads as 0, not 12.
        /// </summary>
        public Int32 Miles
        {
            get { return _miles; }
            set
            {
                if (_miles != value)
                {
                    _miles = value;
                    OnPropertyChanged("Miles");
                }
            }
        }

        private String _palletSize;
        public String PalletSize
        {
            get { return _palletSize; }
            set
            {
                if (_palletSize != value)
                {
                    _palletSize = value;
                    OnPropertyChanged("PalletSize");
                }
            }
        }

        private String _contentsType;
        public String ContentsType
        {
            get { return _contentsType; }
            set
            {
                if (_contentsType != value)
                {
                    _contentsType = value;
                    OnPropertyChanged("ContentsType");
                }
            }
        }

        private String _contentsCertifyName;
        public String ContentsCertifyName
        {
            get { return _contentsCertifyName; }
            set
            {
                if (_contentsCertifyName != value)
                {
                    _contentsCertifyName = value;
                    OnPropertyChanged("ContentsCertifyName");
                }
            }
        }

        private Int32 _contentsAreCertified;
        /// <summary>
        /// Int32 flag loaded through SafeInt; non-integer text gives 0.
        /// </summary>
        public Int32 ContentsAreCertified
        {
            get { return _contentsAreCertified; }
            set
            {
                if (_contentsAreCertified != value)
                {
                    _contentsAreCertified = value;
                    OnPropertyChanged("ContentsAreCertified");
                }
            }
        }

        private String _formType;
        public String FormType
        {
            get { return _formType; }
            set
            {
                if (_formType != value)
                {
                    _formType = value;
                    OnPropertyChanged("FormType");
                }
            }
        }

        #endregion DataProperties

        /// <summary>
        /// Raised from OnPropertyChanged with the property's name as a literal string, so renaming
        /// a property also means changing that string.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Sets IsDirty before notifying, so a handler that reads IsDirty already sees true.
        /// Copying the delegate to a local keeps the null check and the call on the same delegate,
        /// even if a subscriber detaches between them.
        /// </summary>
        void OnPropertyChanged(string name)
        {
            this.IsDirty = true;
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new PropertyChangedEventArgs(name));
            }
        }

        #region Database Methods

        /// <summary>
        /// Creates both address objects and all four lists, so the readers can write into destAddr
        /// and RTNAddr and call Add without null checks.
        /// </summary>
        public PkgPackages()
        {
            if (destAddr == null)
            {
                destAddr = new AddressCls();
            }
            if (RTNAddr == null)
            {
                RTNAddr = new AddressCls();
            }
            // The lists start empty; a new instance reports no commodities, specials or carrier
            // extensions until the matching reader runs.
            commodities = new List<CommodityCls>();
            specials = new List<SpecialsCls>();
            fedexInfo = new List<FedExInfo>();
            AirBorneInfo = new List<AirbornePkgInfo>();
        }

        /// <summary>
        /// Returns 0 instead of throwing for any text Convert.ToInt32 rejects. Examples: "42" gives
        /// 42, "" gives 0 (format error caught), "7.0" gives 0 (a decimal point is not an integer),
        /// and "3000000000" gives 0 (overflow caught). A null string converts to 0 without an
        /// exception.
        /// </summary>
        public int SafeInt(String StrIn)
        {
            int iRetVal = 0;
            try
            {
                iRetVal = Convert.ToInt32(StrIn);
            }
            catch { };
            return iRetVal;
        }

        /// <summary>
        /// Returns 0 for empty or unparsable text. Parsing follows the current culture, so the same
        /// column text can give different numbers on machines with different decimal and group
        /// separators.
        /// </summary>
        public double SafeDouble(String StrIn)
        {
            double dRetVal = 0;
            try
            {
                dRetVal = Convert.ToDouble(StrIn);
            }
            catch { };
            return dRetVal;
        }

        /// <summary>
        /// Returns 0 for text decimal parsing rejects, including empty strings and exponent forms
        /// such as "1E3"; "12.50" gives 12.50 where '.' is the decimal separator.
        /// </summary>
        public decimal SafeDecimal(String StrIn)
        {
            decimal dRetVal = 0;
            try
            {
                dRetVal = Convert.ToDecimal(StrIn);
            }
            catch{};
            return dRetVal;
        }

        /// <summary>
        /// Loads the PKGPackages row whose MyId equals ID into this object, then runs the child
        /// readers that the loaded counts allow. Returns 0 when the main read completes and -1 when
        /// any exception escapes it. StatusString is appended with a "Looking for" note per child
        /// kind, and child failures add their own messages there while the return value stays 0.
        /// </summary>
        public int ReadPkg(long ID, OleDbConnection PkgPackagesConn, ref String StatusString)
        {
            string sql;
            OleDbDataAdapter da;
            DataSet ds;
            try
            {
                // ID is a long, so it is rendered as plain digits: ID 1234 gives "SELECT * FROM
                // PKGPackages WHERE MyId = 1234".
                sql = "SELECT * FROM PKGPackages WHERE MyId = " + ID;
                // Passing a command text, even an empty one, makes the adapter build
                // SelectCommand, so the next lines can set its text.
                da = new OleDbDataAdapter("", PkgPackagesConn);
                // Loaded rows are left in the Added state; this method only copies values out and
                // never updates through the adapter.
                da.AcceptChangesDuringFill = false;
                da.AcceptChangesDuringUpdate = false;
                da.SelectCommand.CommandText = sql;
                ds = new DataSet();
                // Fill opens the connection if it is closed and returns it to its earlier state
                // afterwards, so the caller may pass a closed connection here.
                da.Fill(ds, "Package");
                // Each matching row is copied in turn. With more than one match, the last row's
                // values remain, and the child readers run once per row and append to the same
                // lists.
                foreach (DataRow myrow in ds.Tables[0].Rows)
                {
                    // PKGId is assigned first because every child read below filters on it.
                    PKGId = Convert.ToInt64(myrow["MyId"].ToString());
                    NumAddresses = SafeInt(myrow["NumAddresses"].ToString());
                    NumCommodities = SafeInt(myrow["NumCommodities"].ToString());
                    NumSpecials = SafeInt(myrow["NumSpecials"].ToString());
                    PackageIDNumber = SafeDecimal(myrow["PackageIDNumber"].ToString());
                    // Convert.ToDateTime throws on the empty string a null column produces, which
                    // jumps to the catch and returns -1 with only the properties above set.
                    ProcessDate = Convert.ToDateTime(myrow["ProcessDate"].ToString());
                    NumAirborneExt = SafeInt(myrow["NumAirborneExt"].ToString());
                    // Only "True" or "False" text converts; any other value throws and ends the
                    // read with -1.
                    DestResChk = Convert.ToBoolean(myrow["DestResChk"].ToString());
                    PackageIDNumber = SafeDecimal(myrow["PackageIDNumber"].ToString());
                    ShipmentSCAC = myrow["ShipmentSCAC"].ToString();
                    CarrierName = myrow["CarrierName"].ToString();
                    ShipmentInstructions = myrow["ShipmentInstructions"].ToString();
                    PickupDate = Convert.ToDateTime(myrow["PickupDate"].ToString());
                    LinearFt = SafeDecimal(myrow["LinearFt"].ToString());
                    ListCharge = SafeDecimal(myrow["ListCharge"].ToString());
                    DiscCharge = SafeDecimal(myrow["DiscCharge"].ToString());
                    ScaleWeight = SafeDouble(myrow["ScaleWeight"].ToString());
                    RateWeight = SafeDouble(myrow["RateWeight"].ToString());
                    // Convert.ToInt32 rather than SafeInt: an empty or fractional value ends the
                    // read here.
                    ServiceNumber = Convert.ToInt32(myrow["ServiceNumber"].ToString());
                    UPSWeight = SafeDouble(myrow["UPSWeight"].ToString());
                    InvCode = myrow["InvCode"].ToString();
                    Size0 = SafeDouble(myrow["Size0"].ToString());
                    Size1 = SafeDouble(myrow["Size1"].ToString());
                    Size2 = SafeDouble(myrow["Size2"].ToString());
                    TransServName = myrow["TransServName"].ToString();
                    NumberOfPallets = SafeInt(myrow["NumberOfPallets"].ToString());
                    ShipperNumber = myrow["ShipperNumber"].ToString();
                    PONum = myrow["PONum"].ToString();
                    Palletized = SafeInt(myrow["Palletized"].ToString());
                    Stackable = SafeInt(myrow["Stackable"].ToString());
                    ManifestMode = SafeInt(myrow["ManifestMode"].ToString());
                    OddShape = SafeInt(myrow["OddShape"].ToString());
                    CarrierIndex = SafeInt(myrow["CarrierIndex"].ToString());
                    GroupIDNumber = SafeInt(myrow["GroupIDNumber"].ToString());
                    ManifestName = myrow["ManifestName"].ToString();
                    DblProcessDate = SafeDouble(myrow["DblProcessDate"].ToString());
                    DblPickupDate = SafeDouble(myrow["DblPickupDate"].ToString());
                    ServiceName = myrow["ServiceName"].ToString();
                    Packaging = myrow["Packaging"].ToString();
                    ClerkId = myrow["ClerkId"].ToString();
                    Node = SafeInt(myrow["Node"].ToString());
                    DestShippedFor = myrow["DestShippedFor"].ToString();
                    DestShipNo = myrow["DestShipNo"].ToString();
                    OrgName = myrow["OrgName"].ToString();
                    MultiNum = SafeInt(myrow["MultiNum"].ToString());
                    NumPkgs = SafeInt(myrow["NumPkgs"].ToString());
                    TrackNo = myrow["TrackNo"].ToString();
                    Status = myrow["Status"].ToString();
                    Voided = myrow["Voided"].ToString();
                    Zone = myrow["Zone"].ToString();
                    DeptName = myrow["DeptName"].ToString();
                    DeptNum = SafeInt(myrow["DeptNum"].ToString());
                    JobName = myrow["JobName"].ToString();
                    JobNum = SafeInt(myrow["JobNum"].ToString());
                    RetailCharge = SafeDecimal(myrow["RetailCharge"].ToString());
                    ContentsValue = SafeDouble(myrow["ContentsValue"].ToString());
                    BillType = myrow["BillType"].ToString();
                    DimFactor = SafeDecimal(myrow["DimFactor"].ToString());
                    Units = myrow["Units"].ToString();
                    RoutingCode = myrow["RoutingCode"].ToString();
                    // DelvDate and DelvTime have no null guard, so a null in either ends the read
                    // with -1.
                    DelvDate = Convert.ToDateTime(myrow["DelvDate"].ToString());
                    DelvTime = Convert.ToDateTime(myrow["DelvTime"].ToString());
                    DblDelvDate = SafeDouble(myrow["DblDelvDate"].ToString());
                    // IsNull is checked before conversion, so a null column becomes
                    // DateTime.MinValue instead of throwing.
                    RealDelvDate = myrow.IsNull("RealDelvDate") ? DateTime.MinValue : Convert.ToDateTime(myrow["RealDelvDate"].ToString());
                    RealDelvTime = myrow.IsNull("RealDelvTime") ? DateTime.MinValue : Convert.ToDateTime(myrow["RealDelvTime"].ToString());
                    RealDblDelvDate = SafeDouble(myrow["RealDblDelvDate"].ToString());
                    OvrDim = myrow["OvrDim"].ToString();
                    DidLabel = myrow["DidLabel"].ToString();
                    ManifestNum = SafeDecimal(myrow["ManifestNum"].ToString());
                    CarServId = myrow["CarServId"].ToString();
                    CarServAbbrv = myrow["CarServAbbrv"].ToString();
                    CarServText0 = myrow["CarServText0"].ToString();
                    CarServText1 = myrow["CarServText1"].ToString();
                    CarServText2 = myrow["CarServText2"].ToString();
                    CarServText3 = myrow["CarServText3"].ToString();
                    ContentsDesc = myrow["ContentsDesc"].ToString();
                    Comment = myrow["Comment"].ToString();
                    OrgCustNo = myrow["OrgCustNo"].ToString();
                    FreightClass = myrow["FreightClass"].ToString();
                    CarrierNumber = SafeInt(myrow["CarrierNumber"].ToString());
                    CategoryNumber = SafeInt(myrow["CategoryNumber"].ToString());
                    DomIntl = SafeInt(myrow["DomIntl"].ToString());
                    DiscountAmnt = SafeDecimal(myrow["DiscountAmnt"].ToString());
                    SurCharge = SafeDecimal(myrow["SurCharge"].ToString());
                    ContainerType = myrow["ContainerType"].ToString();
                    ServiceCommitment = myrow["ServiceCommitment"].ToString();
                    TermsOfSale = myrow["TermsOfSale"].ToString();
                    NumFedExExt = SafeInt(myrow["NumFedExExt"].ToString());
                    NumUPSExt = SafeInt(myrow["NumUPSExt"].ToString());
                    NumCustPackExt = SafeInt(myrow["NumCustPackExt"].ToString());
                    ServiceIndex = SafeInt(myrow["ServiceIndex"].ToString());
                    NumAirborneExt = SafeInt(myrow["NumAirborneExt"].ToString());
                    POSReceiptNum = SafeInt(myrow["POSReceiptNum"].ToString());
                    ShipmentIDNumber = SafeDecimal(myrow["ShipmentIDNumber"].ToString());
                    ServiceIDNumber = SafeInt(myrow["ServiceIDNumber"].ToString());
                    RateFileName = myrow["RateFileName"].ToString();
                    MailboxForwardingFee = SafeDecimal(myrow["MailboxForwardingFee"].ToString());
                    MMWeight = myrow["MMWeight"].ToString();
                    NonDiscCharge = SafeDecimal(myrow["NonDiscCharge"].ToString());
                    DiscPercentage = SafeDecimal(myrow["DiscPercentage"].ToString());
                    DiscAmount = SafeDecimal(myrow["DiscAmount"].ToString());
                    DiscLessAmount = SafeDecimal(myrow["DiscLessAmount"].ToString());
                    Miles = SafeInt(myrow["Miles"].ToString());
                    PalletSize = myrow["PalletSize"].ToString();
                    ShipmentInstructions = myrow["ShipmentInstructions"].ToString();
                    ContentsType = myrow["ContentsType"].ToString();
                    ContentsCertifyName = myrow["ContentsCertifyName"].ToString();
                    ContentsAreCertified = SafeInt(myrow["ContentsAreCertified"].ToString());
                    FormType = myrow["FormType"].ToString();
                    // read addresses
                    StatusString += " Looking for " + NumAddresses + " Addresses";
                    // Gated on the count just loaded; when it is 0, destAddr and RTNAddr keep
                    // their earlier values.
                    if (NumAddresses > 0)
                    {
                        // Its result is not checked; that reader returns 0 even when it catches an
                        // error.
                        ReadDestinationAddress(PKGId, PkgPackagesConn);
                    }
                    // read commidities
                    StatusString += " Looking for " + NumCommodities + " Commodities";
                    if (NumCommodities > 0)
                    {
                        // On failure this reader appends " failed in ReadCommodities: ..." to
                        // StatusString and returns -1, but ReadPkg continues to the next child and
                        // still returns 0.
                        ReadCommodities(PKGId, PkgPackagesConn, ref StatusString);
                    }
                    // read specials
                    StatusString += " Looking for " + NumSpecials + " Special";
                    if (NumSpecials > 0)
                    {
                        // Same pattern as commodities: failures appear only in StatusString.
                        ReadSpecials(PKGId, PkgPackagesConn, ref StatusString);
                    }
                    StatusString += " Looking for " + NumFedExExt + " FedExExt";
                    if (NumFedExExt > 0)
                    {
                        // Reads PkgFedExExt rows; a failure partway through keeps the entries
                        // already added to fedexInfo.
                        ReadFedExInfo(PKGId, PkgPackagesConn, ref StatusString);
                    }
                    StatusString += " Looking for " + NumAirborneExt + " AirBorneExt";
                    if (NumAirborneExt > 0)
                    {
                        // Last child read; after it the loop moves to the next matching row, if
                        // any.
                        ReadAirBorneInfo(PKGId, PkgPackagesConn, ref StatusString);
                    }

                }
                // Closes the caller's connection after a successful read. The Insert* methods call
                // Open themselves, which works only on a closed connection, so this leaves the
                // connection ready for them.
                PkgPackagesConn.Close();
                return 0;
            }
            catch
            {
                // Any exception from the query or a conversion lands here; properties set before
                // the failure keep their new values, IsDirty may be true, and nothing is added to
                // StatusString.
                return - 1;
            }
        }

        /// <summary>
        /// Fills destAddr from the package's CON address rows and RTNAddr from its RTN rows, using
        /// one adapter for both queries. It catches every exception and returns 0 whether or not
        /// the reads succeed, so callers cannot detect a failure from the result.
        /// </summary>
        public int ReadDestinationAddress(long ID, OleDbConnection PkgPackagesConn)
        {
            int iRetVal = 0;
            try
            {
                // The CON row type selects the address copied into destAddr.
                string sql = "SELECT * FROM PKGAddresses WHERE PkgId = " + ID + " AND AddrType ='CON'";
                OleDbDataAdapter da = new OleDbDataAdapter("", PkgPackagesConn);
                da.AcceptChangesDuringFill = false;
                da.AcceptChangesDuringUpdate = false;
                da.SelectCommand.CommandText = sql;
                DataSet DataSet = new DataSet();
                // Without a table name, Fill places the rows in a table named "Table", read below
                // as Tables[0].
                da.Fill(DataSet);
                if (DataSet.Tables.Count > 0)
                {
                    // Each row overwrites all eighteen fields, so with several CON rows the last
                    // one wins; with none, destAddr keeps its earlier values.
                    foreach (DataRow myrow in DataSet.Tables[0].Rows)
                    {
                        destAddr.Name = myrow["Name"].ToString();
                        destAddr.Attention = myrow["Attention"].ToString();
                        destAddr.Addr1 = myrow["Addr1"].ToString();
                        destAddr.Addr2 = myrow["Addr2"].ToString();
                        destAddr.Addr3 = myrow["Addr3"].ToString();
                        destAddr.City = myrow["City"].ToString();
                        destAddr.State = myrow["State"].ToString();
                        destAddr.Postal = myrow["Postal"].ToString();
                        destAddr.Country = myrow["Country"].ToString();
                        destAddr.CCode = myrow["CCode"].ToString();
                        destAddr.Phone = myrow["Phone"].ToString();
                        // The Email column goes into the member spelled email on AddressCls.
                        destAddr.email = myrow["Email"].ToString();
                        destAddr.Fax = myrow["Fax"].ToString();
                        destAddr.CustNo = myrow["CustNo"].ToString();
                        destAddr.EINumber = myrow["EINumber"].ToString();
                        destAddr.UPSNum = myrow["UPSNum"].ToString();
                        destAddr.WorkPhone = myrow["WorkPhone"].ToString();
                        destAddr.Department = myrow["Department"].ToString();
                    }
                }
                // Reuses the same adapter with new text; the RTN query runs only if the CON read
                // above did not throw.
                sql = "SELECT * FROM PKGAddresses WHERE PkgId = " + ID + " AND AddrType ='RTN'";
                da.SelectCommand.CommandText = sql;
                // A fresh DataSet keeps the RTN rows from being added to the CON table, so
                // Tables[0] holds only RTN rows.
                DataSet = new DataSet();
                da.Fill(DataSet);
                if (DataSet.Tables.Count > 0)
                {
                    // Same overwrite rule as above: the last RTN row wins, and no RTN row leaves
                    // RTNAddr unchanged.
                    foreach (DataRow myrow in DataSet.Tables[0].Rows)
                    {
                        RTNAddr.Name = myrow["Name"].ToString();
                        RTNAddr.Attention = myrow["Attention"].ToString();
                        RTNAddr.Addr1 = myrow["Addr1"].ToString();
                        RTNAddr.Addr2 = myrow["Addr2"].ToString();
                        RTNAddr.Addr3 = myrow["Addr3"].ToString();
                        RTNAddr.City = myrow["City"].ToString();
                        RTNAddr.State = myrow["State"].ToString();
                        RTNAddr.Postal = myrow["Postal"].ToString();
                        RTNAddr.Country = myrow["Country"].ToString();
                        RTNAddr.CCode = myrow["CCode"].ToString();
                        RTNAddr.Phone = myrow["Phone"].ToString();
                        RTNAddr.email = myrow["Email"].ToString();
                        RTNAddr.Fax = myrow["Fax"].ToString();
                        RTNAddr.CustNo = myrow["CustNo"].ToString();
                        RTNAddr.EINumber = myrow["EINumber"].ToString();
                        RTNAddr.UPSNum = myrow["UPSNum"].ToString();
                        RTNAddr.WorkPhone = myrow["WorkPhone"].ToString();
                        RTNAddr.Department = myrow["Department"].ToString();
                    }
                }
            }
            catch {};
            // iRetVal is never changed, so this is always 0.
            return iRetVal;
        }

        /// <summary>
        /// Appends one CommodityCls per PKGCommodities row for the package to commodities and
        /// returns 0, or appends a failure message to StatusString and returns -1.
        /// </summary>
        public int ReadCommodities(long ID, OleDbConnection PkgPackagesConn, ref String StatusString)
        {
            int iRetVal = 0;
            try
            {
                // ORDER BY Idx fixes the list order, so commodities[0] is the row with the lowest
                // Idx.
                string sql = "SELECT * FROM PKGCommodities WHERE PkgId = " + ID + " ORDER BY Idx";
                OleDbDataAdapter da = new OleDbDataAdapter("", PkgPackagesConn);
                da.AcceptChangesDuringFill = false;
                da.AcceptChangesDuringUpdate = false;
                da.SelectCommand.CommandText = sql;
                DataSet DataSet = new DataSet();
                da.Fill(DataSet, "Commodities");
                StatusString += " Found " + DataSet.Tables.Count + " Commodities";
                if (DataSet.Tables.Count > 0)
                {
                    foreach (DataRow myrow in DataSet.Tables[0].Rows)
                    {
                        // Numeric members go through SafeInt, SafeDouble or SafeDecimal, so bad
                        // values become 0 instead of ending the read; date-like and code members
                        // such as ExportLicenseExpDate are kept as text.
                        commodities.Add(new CommodityCls()
                        {
                            Archive = SafeInt(myrow["Archive"].ToString()),
                            NumPieces = SafeInt(myrow["NumPieces"].ToString()),
                            Description = myrow["Description"].ToString(),
                            ManufactureCCode = myrow["ManufactureCCode"].ToString(),
                            HarmonizedCode = myrow["HarmonizedCode"].ToString(),
                            UnitQuantity = myrow["UnitQuantity"].ToString(),
                            ExportLicenseNumber = myrow["ExportLicenseNumber"].ToString(),
                            ExportLicenseExpDate = myrow["ExportLicenseExpDate"].ToString(),
                            MarksandNumbers = myrow["MarksandNumbers"].ToString(),
                            LicenseExceptionSymbol = myrow["LicenseExceptionSymbol"].ToString(),
                            UnitofMeasure = myrow["UnitofMeasure"].ToString(), 
                            ECCN = myrow["ECCN"].ToString(),
                            Weight = SafeDouble(myrow["Weight"].ToString()),
                            UnitValue = SafeDecimal(myrow["UnitValue"].ToString()),
                            CustomsValue = SafeDecimal(myrow["CustomsValue"].ToString()),
                            Length = SafeDouble(myrow["Length"].ToString()),
                            Width = SafeDouble(myrow["Width"].ToString()),
                            Height = SafeDouble(myrow["Height"].ToString()),
                            DimUnits = myrow["DimUnits"].ToString(),
                            HazardousItem = SafeInt(myrow["HazardousItem"].ToString())
                            
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                // Rows added before the exception stay in commodities; only the message and the -1
                // mark the failure.
                StatusString = StatusString + " failed in ReadCommodities: " + ex.Message;
                iRetVal = -1;
            }
            return iRetVal;
        }

        /// <summary>
        /// Appends one SpecialsCls per PKGSpecials row for the package and returns 0, or reports
        /// the failure in StatusString and returns -1.
        /// </summary>
        public int ReadSpecials(long ID, OleDbConnection PkgPackagesConn, ref String StatusString)
        {
            int iRetVal = 0;
            try
            {
                // No ORDER BY, so the order of specials, and the indexes IsSpecialSet returns,
                // follow whatever order the provider gives.
                string sql = "SELECT * FROM PKGSpecials WHERE PkgId = " + ID;
                OleDbDataAdapter da = new OleDbDataAdapter("", PkgPackagesConn);
                da.AcceptChangesDuringFill = false;
                da.AcceptChangesDuringUpdate = false;
                da.SelectCommand.CommandText = sql;
                DataSet DataSet = new DataSet();
                da.Fill(DataSet, "Specials");
                if (DataSet.Tables.Count > 0)
                {
                    foreach (DataRow myrow in DataSet.Tables[0].Rows)
                    {
                        // Several columns map to differently named members: Name goes to
                        // ServiceName, Type to TypeName, Id to ServiceTrack, and SpclId to SpclID,
                        // the key IsSpecialSet matches on.
                        specials.Add(new SpecialsCls()
                        {
                            SpclID = SafeInt(myrow["SpclId"].ToString()),
                            SpclType = SafeInt(myrow["SpclType"].ToString()),
                            ServiceName = myrow["Name"].ToString(),
                            TypeName = myrow["Type"].ToString(),
                            ServiceTrack = myrow["Id"].ToString(),
                            Value1 = SafeDecimal(myrow["Value1"].ToString()),
                            DblValue1 = SafeDouble(myrow["DblValue1"].ToString()),
                            Value2 = SafeDecimal(myrow["Value2"].ToString()),
                            Selected = myrow["Selected"].ToString(),
                            Selection0 = myrow["Selection0"].ToString(),
                            Selection1 = myrow["Selection1"].ToString(),
                            Cost = SafeDecimal(myrow["Cost"].ToString()), 
                            Retail = SafeDecimal(myrow["Retail"].ToString()),
                            SpecialOption0 = SafeInt(myrow["SpecialOption0"].ToString()),
                            SpecialOption1 = SafeInt(myrow["SpecialOption1"].ToString()), 
                            SpecialOption2 = SafeInt(myrow["SpecialOption2"].ToString()),
                            SpecialOption3 = SafeInt(myrow["SpecialOption3"].ToString()),
                            SelectionIndex = SafeInt(myrow["SelectionIndex"].ToString()), 
                            SpecialReportingText = myrow["SpecialReportingText"].ToString(),
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                // Entries added before the exception remain in specials.
                StatusString = StatusString + " failed in ReadSpecials: " + ex.Message;
                iRetVal = -1;
            }
            return iRetVal;
        }

        /// <summary>
        /// Appends one FedExInfo per PkgFedExExt row for the package and returns 0, or reports the
        /// failure in StatusString and returns -1.
        /// </summary>
        public int ReadFedExInfo(long ID, OleDbConnection PkgPackagesConn, ref String StatusString)
        {
            int iRetVal = 0;
            try
            {
                string sql = "SELECT * FROM PkgFedExExt WHERE PkgId = " + ID;
                OleDbDataAdapter da = new OleDbDataAdapter("", PkgPackagesConn);
                da.AcceptChangesDuringFill = false;
                da.AcceptChangesDuringUpdate = false;
                da.SelectCommand.CommandText = sql;
                DataSet DataSet = new DataSet();
                da.Fill(DataSet, "FedExInfo");
                if (DataSet.Tables.Count > 0)
                {
                    foreach (DataRow myrow in DataSet.Tables[0].Rows)
                    {
                        // PKGId goes through SafeInt, so a package id above the Int32 range loads
                        // as 0 in the entry. PartiestoTransactionAreRelated uses
                        // Convert.ToBoolean, so an empty or numeric value throws and ends the
                        // read, with earlier rows kept.
                        fedexInfo.Add(new FedExInfo()
                        {
                            Archive = SafeInt(myrow["Archive"].ToString()),
                            PackageIDNumber = SafeDecimal(myrow["PackageIDNumber"].ToString()),
                            PKGId = SafeInt(myrow["PKGId"].ToString()),
                            RampId = myrow["RampId"].ToString(),
                            ASTRABarcode = myrow["ASTRABarcode"].ToString(),
                            URSARoutingCode = myrow["URSARoutingCode"].ToString(),
                            LabelData = myrow["LabelData"].ToString(),
                            URSAPrefixCode = myrow["URSAPrefixCode"].ToString(),
                            ShipAlertMessage = myrow["ShipAlertMessage"].ToString(),
                            FutureDayShipment = myrow["FutureDayShipment"].ToString(),
                            CODLabelData = myrow["CODLabelData"].ToString(),
                            CODReturnCommitment = myrow["CODReturnCommitment"].ToString(),
                            CODReturnASTRABarcode = myrow["CODReturnASTRABarcode"].ToString(),
                            CODReturnTrackingNumber = myrow["CODReturnTrackingNumber"].ToString(),
                            CODReturnFormId = myrow["CODReturnFormId"].ToString(),

                            FormId = myrow["FormId"].ToString() ,
                            DestStationId = myrow["DestStationId"].ToString() ,
                            DestLocationId = myrow["DestLocationId"].ToString() ,
                            Rebates = SafeDecimal(myrow["Rebates"].ToString()) ,
                            DutiesPayType = myrow["DutiesPayType"].ToString() ,
                            RecipientCustomsIdType = myrow["RecipientCustomsIdType"].ToString() ,
                            RecipientCustomsIdValue = myrow["RecipientCustomsIdValue"].ToString() ,
                            InsuranceChargesAmount = SafeDouble(myrow["InsuranceChargesAmount"].ToString()) ,
                            CommercialInvoiceComment1 = myrow["CommercialInvoiceComment1"].ToString() ,
                            CommercialInvoiceComment2 = myrow["CommercialInvoiceComment2"].ToString() ,
                            CommercialInvoiceComment3 = myrow["CommercialInvoiceComment3"].ToString() ,
                            CommercialInvoiceFreightChargeAmount = SafeDouble(myrow["CommercialInvoiceFreightChargeAmount"].ToString()) ,
                            CommercialInvoiceTaxesOrMiscellaneousChargeAmount = SafeDouble(myrow["CommercialInvoiceTaxesOrMiscellaneousChargeAmount"].ToString()) ,
                            CommercialInvoicePurpose = SafeInt(myrow["CommercialInvoicePurpose"].ToString()) ,
                            CommercialInvoiceCustomerInvoiceNumber = myrow["CommercialInvoiceCustomerInvoiceNumber"].ToString() ,
                            CommercialInvoiceTermsOfSale = SafeInt(myrow["CommercialInvoiceTermsOfSale"].ToString()) ,
                            ExportDetailB13AFilingOption = SafeInt(myrow["ExportDetailB13AFilingOption"].ToString()) ,
                            ExportDetailExportComplianceStatement = myrow["ExportDetailExportComplianceStatement"].ToString() ,
                            PartiestoTransactionAreRelated = Convert.ToBoolean(myrow["PartiestoTransactionAreRelated"].ToString()) ,
                            CommercialInvoicePackingChargesAmount = SafeDouble(myrow["CommercialInvoicePackingChargesAmount"].ToString()) ,
                            CommercialInvoiceDetails = SafeInt(myrow["CommercialInvoiceDetails"].ToString()) ,
                            CommercialInvoiceHandlingChargesAmount = SafeDouble(myrow["CommercialInvoiceHandlingChargesAmount"].ToString()) ,
                            CommercialInvoiceTotalChargesAmount = SafeDouble(myrow["CommercialInvoiceTotalChargesAmount"].ToString())
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                // The exception message is appended after a fixed prefix, giving for example "...
                // failed in ReadFedExInfo: <message>".
                StatusString = StatusString + " failed in ReadFedExInfo: " + ex.Message;
                iRetVal = -1;
            }
            return iRetVal;
        }

        /// <summary>
        /// Appends one AirbornePkgInfo per PKGAirborneExt row for the package and returns 0, or
        /// reports the failure in StatusString and returns -1.
        /// </summary>
        public int ReadAirBorneInfo(long ID, OleDbConnection PkgPackagesConn, ref String StatusString)
        {
            int iRetVal = 0;
            try
            {
                string sql = "SELECT * FROM PKGAirborneExt WHERE PkgId = " + ID;
                OleDbDataAdapter da = new OleDbDataAdapter("", PkgPackagesConn);
                da.AcceptChangesDuringFill = false;
                da.AcceptChangesDuringUpdate = false;
                da.SelectCommand.CommandText = sql;
                DataSet DataSet = new DataSet();
                da.Fill(DataSet, "AirBorneInfo");
                if (DataSet.Tables.Count > 0)
                {
                    foreach (DataRow myrow in DataSet.Tables[0].Rows)
                    {
                        // Only Archive, PackageIDNumber, PKGId and CODAmount are parsed; every
                        // other member, including AssetDecVal and ServerXMLResponse, is copied as
                        // text.
                        AirBorneInfo.Add(new AirbornePkgInfo()
                        {
                            Archive = SafeInt(myrow["Archive"].ToString()),
                            PackageIDNumber = SafeDecimal(myrow["PackageIDNumber"].ToString()),
                            PKGId = SafeInt(myrow["PKGId"].ToString()),
                            OriginStation = myrow["OriginStation"].ToString(),
                            SortCode = myrow["SortCode"].ToString(),
                            HubCode = myrow["HubCode"].ToString(),
                            RegionalHubCode = myrow["RegionalHubCode"].ToString(),
                            ServiceType = myrow["ServiceType"].ToString(),
                            RoutingDay = myrow["RoutingDay"].ToString(),
                            AirbillType = myrow["AirbillType"].ToString(),
                            Services = myrow["Services"].ToString(),
                            CODAmount = SafeDecimal(myrow["CODAmount"].ToString()),
                            CODPayType = myrow["CODPayType"].ToString(),
                            AddlInfo1 = myrow["AddlInfo1"].ToString(),
                            AddlInfo2 = myrow["AddlInfo2"].ToString(),
                            DestCode = myrow["DestCode"].ToString(),
                            AssetDecVal = myrow["AssetDecVal"].ToString(),
                            ServerXMLResponse = myrow["ServerXMLResponse"].ToString()
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                // Rows added before the exception stay in AirBorneInfo.
                StatusString = StatusString + " failed in ReadAirBorneInfo: " + ex.Message;
                iRetVal = -1;
            }
            return iRetVal;
        }

        /// <summary>
        /// Writes the TrackNo parameter into the TrackNo column of the PKGPackages row whose MyId
        /// is ID. The parameter hides the property of the same name, so this object's TrackNo is
        /// not changed. Returns 0 on success, or appends a message and returns -1.
        /// </summary>
        public int InsertTrackingNo(long ID, OleDbConnection PkgPackagesConn, string TrackNo, ref String StatusString)
        {
            int iRetVal = 0;
            try
            {
                OleDbCommand myCommand = new OleDbCommand("", PkgPackagesConn);
                // The tracking number travels as a parameter, so quotes or other characters in it
                // need no escaping; only the numeric ID is placed in the text.
                myCommand.CommandText = "UPDATE PKGPackages SET TrackNo=@TrackNo WHERE MyId=" + ID;
                myCommand.Parameters.AddWithValue("@TrackNo", TrackNo);
                // Open throws if the connection is already open, which the catch turns into -1;
                // callers must pass a closed connection.
                PkgPackagesConn.Open();
                myCommand.ExecuteNonQuery();
                PkgPackagesConn.Close();
                return iRetVal;
            }
            catch (Exception ex)
            {
                StatusString = StatusString + " failed while inserting TrackingNo to PkgPackages: " + ex.Message;
                return -1;
            }
        }

        /// <summary>
        /// Stores BinAirbill in the LabelData column of this package's PKGFedExExt row, inserting
        /// the row when none exists and updating it otherwise. The current PackageIDNumber property
        /// is written too, so it must be set before the call. Returns 0 or -1, with a message added
        /// to StatusString on failure.
        /// </summary>
        public int InsertAirBillBinary(long ID, OleDbConnection PkgPackagesConn, byte[] BinAirbill, ref String StatusString)
        {
            int iRetVal = 0;
            try
            {
                OleDbCommand myCommand = new OleDbCommand("", PkgPackagesConn);
                int c = 0;
                PkgPackagesConn.Open();
                // Counting rows for the package decides between insert and update on the same open
                // connection and command.
                myCommand.CommandText = "Select Count(*) from PKGFedExExt WHERE PkgId=" + ID;
                c = (int)myCommand.ExecuteScalar();
                // Example: with no PKGFedExExt row for ID 77 the count is 0 and a new row is
                // inserted; with 2 rows, the update below rewrites both, since it filters only on
                // PkgId.
                if (c == 0)
                {
                    // In the insert, PackageIDNumber and ID are written into the SQL text and only
                    // the label bytes go as a parameter.
                    myCommand.CommandText = "Insert Into PKGFedExExt (PackageIDNumber,PkgId,LabelData) values (" +
                        PackageIDNumber + "," + ID + ",@lbldata)";
                    myCommand.Parameters.AddWithValue("@lbldata", BinAirbill);
                }
                else
                {
                    // OLE DB binds parameters by position, not by name, so they must be added in
                    // the order the placeholders appear: label data first, then PackageIDNumber.
                    myCommand.CommandText = "UPDATE PKGFedExExt SET LabelData=@lbldata, PackageIDNumber=@PackageIDNumber WHERE PkgId=" + ID;
                    myCommand.Parameters.AddWithValue("@lbldata", BinAirbill);
                    myCommand.Parameters.AddWithValue("@PackageIDNumber", PackageIDNumber);
                }

                // Runs whichever statement was chosen above; the connection is closed only when it
                // succeeds.
                myCommand.ExecuteNonQuery();
                PkgPackagesConn.Close();
            }
            catch (Exception ex)
            {
                StatusString = StatusString + " failed while inserting Binary Label data to PkgPackages: " + ex.Message;
                iRetVal = -1;
            }
            return iRetVal;
        }

        /// <summary>
        /// Same insert-or-update flow as InsertAirBillBinary, but the label is stored as a string
        /// in LabelData. It also writes the current PackageIDNumber, so that property must already
        /// hold the right value.
        /// </summary>
        public int InsertLabelData(long ID, OleDbConnection PkgPackagesConn, string LabelData, ref String StatusString)
        {
            int iRetVal = 0;
            try
            {
                OleDbCommand myCommand = new OleDbCommand("", PkgPackagesConn);
                int c = 0;
                PkgPackagesConn.Open();
                myCommand.CommandText = "Select Count(*) from PKGFedExExt WHERE PkgId=" + ID;
                // A count of 0 chooses the insert; any higher count chooses the update, which
                // affects every row for the package.
                c = (int)myCommand.ExecuteScalar();
                if (c == 0)
                {
                    myCommand.CommandText = "Insert Into PKGFedExExt (PackageIDNumber,PkgId,LabelData) values (" +
                        PackageIDNumber + "," + ID + ",@lbldata)";
                    myCommand.Parameters.AddWithValue("@lbldata", LabelData);
                }
                else
                {
                    // Parameters are added in placeholder order because OLE DB binds them by
                    // position.
                    myCommand.CommandText = "UPDATE PKGFedExExt SET LabelData=@lbldata, PackageIDNumber=@PackageIDNumber WHERE PkgId=" + ID;
                    myCommand.Parameters.AddWithValue("@lbldata", LabelData);
                    myCommand.Parameters.AddWithValue("@PackageIDNumber", PackageIDNumber);
                }

                myCommand.ExecuteNonQuery();
                PkgPackagesConn.Close();
            }
            catch (Exception ex)
            {
                StatusString = StatusString + " failed while inserting Label data to PkgPackages: " + ex.Message;
                iRetVal = -1;
            }
            return iRetVal;
        }

        /// <summary>
        /// Same insert-or-update flow on PKGFedExExt, but writes xmlstring into CODLabelData;
        /// LabelData is left untouched on update and not supplied on insert.
        /// </summary>
        public int InsertCODLabelData(long ID, OleDbConnection PkgPackagesConn, string xmlstring, ref String StatusString)
        {
            int iRetVal = 0;
            try
            {
                OleDbCommand myCommand = new OleDbCommand("", PkgPackagesConn);
                int c = 0;
                PkgPackagesConn.Open();
                myCommand.CommandText = "Select Count(*) from PKGFedExExt WHERE PkgId=" + ID;
                c = (int)myCommand.ExecuteScalar();
                if (c == 0)
                {
                    myCommand.CommandText = "Insert Into PKGFedExExt (PackageIDNumber,PkgId,CODLabelData) values (" +
                        PackageIDNumber + ", " + ID + ",@CODlbldata)";
                    myCommand.Parameters.AddWithValue("@CODlbldata", xmlstring);
                }
                else
                {
                    // Parameter order matches placeholder order, as OLE DB binds by position.
                    myCommand.CommandText = "UPDATE PKGFedExExt SET CODLabelData=@CODlbldata, PackageIDNumber=@PackageIDNumber WHERE PkgId=" + ID;
                    myCommand.Parameters.AddWithValue("@CODlbldata", xmlstring);
                    myCommand.Parameters.AddWithValue("@PackageIDNumber", PackageIDNumber);
                }

                myCommand.ExecuteNonQuery();
                PkgPackagesConn.Close();
            }
            catch (Exception ex)
            {
                StatusString = StatusString + " failed while inserting CODLabelData data to PkgPackages: " + ex.Message;
                iRetVal = -1;
            }
            return iRetVal;
        }

        /// <summary>
        /// Returns the zero-based position in specials of the first entry whose SpclID equals
        /// pSpclId, or -1 when none matches. Example: with SpclIDs 5, 9 and 12 loaded, 9 returns 1
        /// and 7 returns -1; with duplicates, the first match wins. An empty list also returns -1.
        /// </summary>
        public int IsSpecialSet(long pSpclId)
        {
            int iRetVal = -1;
            try
            {
                int i = 0;
                foreach (SpecialsCls spcl in specials)
                {
                    // SpclID is widened to long for the comparison, so any Int32 id can match.
                    if (spcl.SpclID == pSpclId)
                    {
                        return i;
                    }
                    i++;
                }
            }
            catch
            {
            }
            return iRetVal;
        }

        #endregion Database Methods
    }
}
