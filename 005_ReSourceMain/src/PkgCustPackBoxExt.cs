/*
 * Holds a flat set of integer and decimal values, grouped by name prefix (F, L, BB, B and five
 * repeated W sets), and reports edits to listeners such as data bindings. Each setter compares the
 * new value with its backing field. Only on a real change does it store the value and call
 * OnPropertyChanged with the property's name string. That single method sets IsDirty and raises
 * PropertyChanged, so every effective edit both marks the object dirty and notifies subscribers.
 * No property reads, validates or recalculates any other; amounts, prices, weights and sizes are
 * stored exactly as assigned.
 */
using System.ComponentModel;

namespace ReSourceMain
{
    /// <summary>
    /// Because the class only stores values, a caller that copies many fields in from another
    /// record triggers one PropertyChanged for each field that actually differs, with no batching
    /// or suppression.
    /// </summary>
    public class PkgCustPackBoxExt : INotifyPropertyChanged
    {
        #region PROPERTYCHANGE

        /// <summary>
        /// False on construction and set to true only by OnPropertyChanged. Nothing in this class
        /// ever clears it, so resetting it after a save is up to the holder of the object. Writing
        /// it directly does not raise PropertyChanged.
        /// </summary>
        public bool IsDirty { get; set; }

        /// <summary>
        /// The explicit zero initializers match the defaults C# already gives int and decimal
        /// fields. A new object therefore starts with every value at zero and IsDirty false, and
        /// assigning 0 to a fresh object counts as no change.
        /// </summary>
        private int _archive = 0;
        public int Archive
        {
            get { return _archive; }
            set
            {
                if (_archive != value)
                {
                    // The field is written before OnPropertyChanged runs, so a handler that reads
                    // Archive during the event already sees the new value.
                    _archive = value;
                    OnPropertyChanged("Archive");
                }
            }
        }

        /// <summary>
        /// Decimal equality ignores scale. If the field holds 2m and 2.00m is assigned, the values
        /// compare equal, no event fires and the field keeps 2m.
        /// </summary>
        private decimal _packageIDNumber = 0;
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

        /// <summary>
        /// MyId and PKGId are plain ints with no uniqueness or key behaviour here. Changing either
        /// one marks the object dirty like any other field.
        /// </summary>
        private int _myId = 0;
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

        private int _pKGId = 0;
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

        /// <summary>
        /// SBoxes, Archive, PackageIDNumber, MyId and PKGId share names with properties of
        /// PKGCustPackInvExt. The two objects still hold separate values, and nothing here keeps
        /// them in step.
        /// </summary>
        private int _sBoxes = 0;
        public int SBoxes
        {
            get { return _sBoxes; }
            set
            {
                if (_sBoxes != value)
                {
                    _sBoxes = value;
                    OnPropertyChanged("SBoxes");
                }
            }
        }

        private int _btype = 0;
        public int Btype
        {
            get { return _btype; }
            set
            {
                if (_btype != value)
                {
                    _btype = value;
                    OnPropertyChanged("Btype");
                }
            }
        }

        /// <summary>
        /// Like every int setter here, any value is accepted, including negatives. The only filter
        /// is the equality check, so setting BBigger to 5 twice fires one event.
        /// </summary>
        private int _bBigger = 0;
        public int BBigger
        {
            get { return _bBigger; }
            set
            {
                if (_bBigger != value)
                {
                    _bBigger = value;
                    OnPropertyChanged("BBigger");
                }
            }
        }

        /// <summary>
        /// Starts a run of eight F-prefixed properties, FType through FPercent. Each is
        /// independent: changing FRetailPrice or FCostPrice does not touch FAmount, so a caller
        /// that wants FAmount to agree with them has to set it as well.
        /// </summary>
        private int _fType = 0;
        public int FType
        {
            get { return _fType; }
            set
            {
                if (_fType != value)
                {
                    _fType = value;
                    OnPropertyChanged("FType");
                }
            }
        }

        private decimal _fRetailPrice = 0;
        public decimal FRetailPrice
        {
            get { return _fRetailPrice; }
            set
            {
                if (_fRetailPrice != value)
                {
                    _fRetailPrice = value;
                    OnPropertyChanged("FRetailPrice");
                }
            }
        }

        private decimal _fCostPrice = 0;
        public decimal FCostPrice
        {
            get { return _fCostPrice; }
            set
            {
                if (_fCostPrice != value)
                {
                    _fCostPrice = value;
                    OnPropertyChanged("FCostPrice");
                }
            }
        }

        private decimal _fWeight = 0;
        public decimal FWeight
        {
            get { return _fWeight; }
            set
            {
                if (_fWeight != value)
                {
                    _fWeight = value;
                    OnPropertyChanged("FWeight");
                }
            }
        }

        /// <summary>
        /// FVol is stored as given and is not computed from the BBFinalSize values or any other
        /// field, so changing those sizes does not change FVol.
        /// </summary>
        private decimal _fVol = 0;
        public decimal FVol
        {
            get { return _fVol; }
            set
            {
                if (_fVol != value)
                {
                    _fVol = value;
                    OnPropertyChanged("FVol");
                }
            }
        }

        /// <summary>
        /// Going from 0m to 0.00m on a fresh object is no change, while going from 0m to 0.01m
        /// raises FAmount and sets IsDirty.
        /// </summary>
        private decimal _fAmount = 0;
        public decimal FAmount
        {
            get { return _fAmount; }
            set
            {
                if (_fAmount != value)
                {
                    _fAmount = value;
                    OnPropertyChanged("FAmount");
                }
            }
        }


        private int _fPick = 0;
        public int FPick
        {
            get { return _fPick; }
            set
            {
                if (_fPick != value)
                {
                    _fPick = value;
                    OnPropertyChanged("FPick");
                }
            }
        }

        /// <summary>
        /// Declared as int, so a fractional value has to be converted by the caller before
        /// assignment, and no range check bounds the result.
        /// </summary>
        private int _fPercent = 0;
        public int FPercent
        {
            get { return _fPercent; }
            set
            {
                if (_fPercent != value)
                {
                    _fPercent = value;
                    OnPropertyChanged("FPercent");
                }
            }
        }

        /// <summary>
        /// Starts a run of six L-prefixed properties, LLinertype through LAmount. Like the F run,
        /// each one stores and reports only its own value.
        /// </summary>
        private int _lLinertype = 0;
        public int LLinertype
        {
            get { return _lLinertype; }
            set
            {
                if (_lLinertype != value)
                {
                    _lLinertype = value;
                    OnPropertyChanged("LLinertype");
                }
            }
        }

        private int _lCovers = 0;
        public int LCovers
        {
            get { return _lCovers; }
            set
            {
                if (_lCovers != value)
                {
                    _lCovers = value;
                    OnPropertyChanged("LCovers");
                }
            }
        }

        private decimal _lRetailPrice = 0;
        public decimal LRetailPrice
        {
            get { return _lRetailPrice; }
            set
            {
                if (_lRetailPrice != value)
                {
                    _lRetailPrice = value;
                    OnPropertyChanged("LRetailPrice");
                }
            }
        }

        private decimal _lCostPrice = 0;
        public decimal LCostPrice
        {
            get { return _lCostPrice; }
            set
            {
                if (_lCostPrice != value)
                {
                    _lCostPrice = value;
                    OnPropertyChanged("LCostPrice");
                }
            }
        }

        private decimal _lWeight = 0;
        public decimal LWeight
        {
            get { return _lWeight; }
            set
            {
                if (_lWeight != value)
                {
                    _lWeight = value;
                    OnPropertyChanged("LWeight");
                }
            }
        }

        private decimal _lAmount = 0;
        public decimal LAmount
        {
            get { return _lAmount; }
            set
            {
                if (_lAmount != value)
                {
                    _lAmount = value;
                    OnPropertyChanged("LAmount");
                }
            }
        }

        /// <summary>
        /// First of five parallel sets of six properties: wType, WCovers, WRetailPrice, WCostPrice,
        /// WWeight and WAmount, followed by the same six with suffixes 2, 3, 4 and 5. The sets
        /// share no storage, so editing one set never raises events for another.
        /// </summary>
        private int _wType = 0;
        /// <summary>
        /// The notification string keeps the lowercase first letter of the property name. A handler
        /// comparing PropertyName with == has to use wType rather than WType, since string
        /// comparison is case-sensitive.
        /// </summary>
        public int wType
        {
            get { return _wType; }
            set
            {
                if (_wType != value)
                {
                    _wType = value;
                    OnPropertyChanged("wType");
                }
            }
        }

        private int _wCovers = 0;
        public int WCovers
        {
            get { return _wCovers; }
            set
            {
                if (_wCovers != value)
                {
                    _wCovers = value;
                    OnPropertyChanged("WCovers");
                }
            }
        }

        private decimal _wRetailPrice = 0;
        public decimal WRetailPrice
        {
            get { return _wRetailPrice; }
            set
            {
                if (_wRetailPrice != value)
                {
                    _wRetailPrice = value;
                    OnPropertyChanged("WRetailPrice");
                }
            }
        }

        private decimal _wCostPrice = 0;
        public decimal WCostPrice
        {
            get { return _wCostPrice; }
            set
            {
                if (_wCostPrice != value)
                {
                    _wCostPrice = value;
                    OnPropertyChanged("WCostPrice");
                }
            }
        }

        /// <summary>
        /// The same decimal comparison applies to every weight field: assigning 4.50m after 4.5m is
        /// ignored, but 4.51m is not.
        /// </summary>
        private decimal _wWeight = 0;
        public decimal WWeight
        {
            get { return _wWeight; }
            set
            {
                if (_wWeight != value)
                {
                    _wWeight = value;
                    OnPropertyChanged("WWeight");
                }
            }
        }

        private decimal _wAmount = 0;
        public decimal WAmount
        {
            get { return _wAmount; }
            set
            {
                if (_wAmount != value)
                {
                    _wAmount = value;
                    OnPropertyChanged("WAmount");
                }
            }
        }

        /// <summary>
        /// Starts a run of nine BB-prefixed properties, BBNumUsed through BBPick. These are
        /// separate from the B-prefixed price and weight fields further down; BBRetailPrice and
        /// BRetailPrice, for example, each have their own storage and their own notification name.
        /// </summary>
        private int _bBNumUsed = 0;
        public int BBNumUsed
        {
            get { return _bBNumUsed; }
            set
            {
                if (_bBNumUsed != value)
                {
                    _bBNumUsed = value;
                    OnPropertyChanged("BBNumUsed");
                }
            }
        }

        /// <summary>
        /// The three final sizes are set one at a time. Assigning 10, 20 and 30 to a fresh object
        /// raises three separate events, and IsDirty becomes true on the first. A handler running
        /// after the first event still sees sizes 2 and 3 at zero.
        /// </summary>
        private decimal _bBFinalSize1 = 0;
        public decimal BBFinalSize1
        {
            get { return _bBFinalSize1; }
            set
            {
                if (_bBFinalSize1 != value)
                {
                    _bBFinalSize1 = value;
                    OnPropertyChanged("BBFinalSize1");
                }
            }
        }

        private decimal _bBFinalSize2 = 0;
        public decimal BBFinalSize2
        {
            get { return _bBFinalSize2; }
            set
            {
                if (_bBFinalSize2 != value)
                {
                    _bBFinalSize2 = value;
                    OnPropertyChanged("BBFinalSize2");
                }
            }
        }
        private decimal _bBFinalSize3 = 0;
        public decimal BBFinalSize3
        {
            get { return _bBFinalSize3; }
            set
            {
                if (_bBFinalSize3 != value)
                {
                    _bBFinalSize3 = value;
                    OnPropertyChanged("BBFinalSize3");
                }
            }
        }

        private int _bBModification = 0;
        public int BBModification
        {
            get { return _bBModification; }
            set
            {
                if (_bBModification != value)
                {
                    _bBModification = value;
                    OnPropertyChanged("BBModification");
                }
            }
        }

        private decimal _bBRetailPrice = 0;
        public decimal BBRetailPrice
        {
            get { return _bBRetailPrice; }
            set
            {
                if (_bBRetailPrice != value)
                {
                    _bBRetailPrice = value;
                    OnPropertyChanged("BBRetailPrice");
                }
            }
        }

        /// <summary>
        /// Assigning BBCostPrice and BBRetailPrice the same number still raises two events, one per
        /// property, because each setter compares only against its own field.
        /// </summary>
        private decimal _bBCostPrice = 0;
        public decimal BBCostPrice
        {
            get { return _bBCostPrice; }
            set
            {
                if (_bBCostPrice != value)
                {
                    _bBCostPrice = value;
                    OnPropertyChanged("BBCostPrice");
                }
            }
        }

        private decimal _bBWeight = 0;
        public decimal BBWeight
        {
            get { return _bBWeight; }
            set
            {
                if (_bBWeight != value)
                {
                    _bBWeight = value;
                    OnPropertyChanged("BBWeight");
                }
            }
        }

        /// <summary>
        /// BBPick and FPick are separate ints, so a handler reacting to one name sees nothing when
        /// the other changes.
        /// </summary>
        private int _bBPick = 0;
        public int BBPick
        {
            get { return _bBPick; }
            set
            {
                if (_bBPick != value)
                {
                    _bBPick = value;
                    OnPropertyChanged("BBPick");
                }
            }
        }

        private int _bSort = 0;
        public int BSort
        {
            get { return _bSort; }
            set
            {
                if (_bSort != value)
                {
                    _bSort = value;
                    OnPropertyChanged("BSort");
                }
            }
        }

        private int _bSkid = 0;
        public int BSkid
        {
            get { return _bSkid; }
            set
            {
                if (_bSkid != value)
                {
                    _bSkid = value;
                    OnPropertyChanged("BSkid");
                }
            }
        }

        /// <summary>
        /// This retail price is distinct from BBRetailPrice and from the F, L and W retail prices.
        /// Nothing sums these into a total, so any combined figure is computed outside this class.
        /// </summary>
        private decimal _bRetailPrice = 0;
        public decimal BRetailPrice
        {
            get { return _bRetailPrice; }
            set
            {
                if (_bRetailPrice != value)
                {
                    _bRetailPrice = value;
                    OnPropertyChanged("BRetailPrice");
                }
            }
        }

        private decimal _bCostPrice = 0;
        public decimal BCostPrice
        {
            get { return _bCostPrice; }
            set
            {
                if (_bCostPrice != value)
                {
                    _bCostPrice = value;
                    OnPropertyChanged("BCostPrice");
                }
            }
        }

        /// <summary>
        /// BWeight is independent of FWeight, LWeight, BBWeight and the five W weights, and this
        /// class keeps no total weight.
        /// </summary>
        private decimal _bWeight = 0;
        public decimal BWeight
        {
            get { return _bWeight; }
            set
            {
                if (_bWeight != value)
                {
                    _bWeight = value;
                    OnPropertyChanged("BWeight");
                }
            }
        }

        /// <summary>
        /// BBrace, BCorCollarWide and BPlank, together with BCorSandwich and BCorCollarTall at the
        /// end of the class, are plain int values with no link between them. Setting one does not
        /// clear or adjust the others.
        /// </summary>
        private int _bBrace = 0;
        public int BBrace
        {
            get { return _bBrace; }
            set
            {
                if (_bBrace != value)
                {
                    _bBrace = value;
                    OnPropertyChanged("BBrace");
                }
            }
        }

        private int _bCorCollarWide = 0;
        public int BCorCollarWide
        {
            get { return _bCorCollarWide; }
            set
            {
                if (_bCorCollarWide != value)
                {
                    _bCorCollarWide = value;
                    OnPropertyChanged("BCorCollarWide");
                }
            }
        }

        private int _bPlank = 0;
        public int BPlank
        {
            get { return _bPlank; }
            set
            {
                if (_bPlank != value)
                {
                    _bPlank = value;
                    OnPropertyChanged("BPlank");
                }
            }
        }

        /// <summary>
        /// Second W set. Its notification names carry the 2 suffix, so a handler keyed on WAmount
        /// will not react to WAmount2.
        /// </summary>
        private int _wType2 = 0;
        public int wType2
        {
            get { return _wType2; }
            set
            {
                if (_wType2 != value)
                {
                    _wType2 = value;
                    OnPropertyChanged("wType2");
                }
            }
        }
        private int _wCovers2 = 0;
        public int WCovers2
        {
            get { return _wCovers2; }
            set
            {
                if (_wCovers2 != value)
                {
                    _wCovers2 = value;
                    OnPropertyChanged("WCovers2");
                }
            }
        }
        private decimal _wRetailPrice2 = 0;
        public decimal WRetailPrice2
        {
            get { return _wRetailPrice2; }
            set
            {
                if (_wRetailPrice2 != value)
                {
                    _wRetailPrice2 = value;
                    OnPropertyChanged("WRetailPrice2");
                }
            }
        }
        private decimal _wCostPrice2 = 0;
        public decimal WCostPrice2
        {
            get { return _wCostPrice2; }
            set
            {
                if (_wCostPrice2 != value)
                {
                    _wCostPrice2 = value;
                    OnPropertyChanged("WCostPrice2");
                }
            }
        }
        private decimal _wWeight2 = 0;
        public decimal WWeight2
        {
            get { return _wWeight2; }
            set
            {
                if (_wWeight2 != value)
                {
                    _wWeight2 = value;
                    OnPropertyChanged("WWeight2");
                }
            }
        }
        /// <summary>
        /// Each amount in the W sets is stored, not computed from covers and prices, so changing
        /// WCovers2 from 1 to 2 leaves WAmount2 unchanged.
        /// </summary>
        private decimal _wAmount2 = 0;
        public decimal WAmount2
        {
            get { return _wAmount2; }
            set
            {
                if (_wAmount2 != value)
                {
                    _wAmount2 = value;
                    OnPropertyChanged("WAmount2");
                }
            }
        }
        /// <summary>
        /// Third W set, following the same pattern: each of the six values has its own field and
        /// its own 3-suffixed notification name.
        /// </summary>
        private int _wType3 = 0;
        public int wType3
        {
            get { return _wType3; }
            set
            {
                if (_wType3 != value)
                {
                    _wType3 = value;
                    OnPropertyChanged("wType3");
                }
            }
        }
        private int _wCovers3 = 0;
        public int WCovers3
        {
            get { return _wCovers3; }
            set
            {
                if (_wCovers3 != value)
                {
                    _wCovers3 = value;
                    OnPropertyChanged("WCovers3");
                }
            }
        }
        private decimal _wRetailPrice3 = 0;
        public decimal WRetailPrice3
        {
            get { return _wRetailPrice3; }
            set
            {
                if (_wRetailPrice3 != value)
                {
                    _wRetailPrice3 = value;
                    OnPropertyChanged("WRetailPrice3");
                }
            }
        }
        private decimal _wCostPrice3 = 0;
        public decimal WCostPrice3
        {
            get { return _wCostPrice3; }
            set
            {
                if (_wCostPrice3 != value)
                {
                    _wCostPrice3 = value;
                    OnPropertyChanged("WCostPrice3");
                }
            }
        }
        private decimal _wWeight3 = 0;
        public decimal WWeight3
        {
            get { return _wWeight3; }
            set
            {
                if (_wWeight3 != value)
                {
                    _wWeight3 = value;
                    OnPropertyChanged("WWeight3");
                }
            }
        }
        private decimal _wAmount3 = 0;
        public decimal WAmount3
        {
            get { return _wAmount3; }
            set
            {
                if (_wAmount3 != value)
                {
                    _wAmount3 = value;
                    OnPropertyChanged("WAmount3");
                }
            }
        }
        /// <summary>
        /// Fourth W set. Copying values from one set to another takes six separate assignments, and
        /// each raises its own event when the value differs.
        /// </summary>
        private int _wType4 = 0;
        public int wType4
        {
            get { return _wType4; }
            set
            {
                if (_wType4 != value)
                {
                    _wType4 = value;
                    OnPropertyChanged("wType4");
                }
            }
        }
        private int _wCovers4 = 0;
        public int WCovers4
        {
            get { return _wCovers4; }
            set
            {
                if (_wCovers4 != value)
                {
                    _wCovers4 = value;
                    OnPropertyChanged("WCovers4");
                }
            }
        }
        /// <summary>
        /// Fourth-set retail and cost prices accept any decimal, including negatives, as every
        /// price setter here does.
        /// </summary>
        private decimal _wRetailPrice4 = 0;
        public decimal WRetailPrice4
        {
            get { return _wRetailPrice4; }
            set
            {
                if (_wRetailPrice4 != value)
                {
                    _wRetailPrice4 = value;
                    OnPropertyChanged("WRetailPrice4");
                }
            }
        }
        private decimal _wCostPrice4 = 0;
        public decimal WCostPrice4
        {
            get { return _wCostPrice4; }
            set
            {
                if (_wCostPrice4 != value)
                {
                    _wCostPrice4 = value;
                    OnPropertyChanged("WCostPrice4");
                }
            }
        }
        private decimal _wWeight4 = 0;
        public decimal WWeight4
        {
            get { return _wWeight4; }
            set
            {
                if (_wWeight4 != value)
                {
                    _wWeight4 = value;
                    OnPropertyChanged("WWeight4");
                }
            }
        }
        private decimal _wAmount4 = 0;
        public decimal WAmount4
        {
            get { return _wAmount4; }
            set
            {
                if (_wAmount4 != value)
                {
                    _wAmount4 = value;
                    OnPropertyChanged("WAmount4");
                }
            }
        }
        /// <summary>
        /// Fifth and last W set. There is no indexer or collection over the sets, so code that
        /// walks all five has to name each property explicitly.
        /// </summary>
        private int _wType5 = 0;
        public int wType5
        {
            get { return _wType5; }
            set
            {
                if (_wType5 != value)
                {
                    _wType5 = value;
                    OnPropertyChanged("wType5");
                }
            }
        }
        private int _wCovers5 = 0;
        public int WCovers5
        {
            get { return _wCovers5; }
            set
            {
                if (_wCovers5 != value)
                {
                    _wCovers5 = value;
                    OnPropertyChanged("WCovers5");
                }
            }
        }
        private decimal _wRetailPrice5 = 0;
        public decimal WRetailPrice5
        {
            get { return _wRetailPrice5; }
            set
            {
                if (_wRetailPrice5 != value)
                {
                    _wRetailPrice5 = value;
                    OnPropertyChanged("WRetailPrice5");
                }
            }
        }
        private decimal _wCostPrice5 = 0;
        public decimal WCostPrice5
        {
            get { return _wCostPrice5; }
            set
            {
                if (_wCostPrice5 != value)
                {
                    _wCostPrice5 = value;
                    OnPropertyChanged("WCostPrice5");
                }
            }
        }
        private decimal _wWeight5 = 0;
        public decimal WWeight5
        {
            get { return _wWeight5; }
            set
            {
                if (_wWeight5 != value)
                {
                    _wWeight5 = value;
                    OnPropertyChanged("WWeight5");
                }
            }
        }
        private decimal _wAmount5 = 0;
        public decimal WAmount5
        {
            get { return _wAmount5; }
            set
            {
                if (_wAmount5 != value)
                {
                    _wAmount5 = value;
                    OnPropertyChanged("WAmount5");
                }
            }
        }
        /// <summary>
        /// BCorSandwich and BCorCollarTall follow the same int pattern as BCorCollarWide. Their
        /// place after the W sets has no effect on behaviour.
        /// </summary>
        private int _bCorSandwich = 0;
        public int BCorSandwich
        {
            get { return _bCorSandwich; }
            set
            {
                if (_bCorSandwich != value)
                {
                    _bCorSandwich = value;
                    OnPropertyChanged("BCorSandwich");
                }
            }
        }
        private int _bCorCollarTall = 0;
        public int BCorCollarTall
        {
            get { return _bCorCollarTall; }
            set
            {
                if (_bCorCollarTall != value)
                {
                    _bCorCollarTall = value;
                    OnPropertyChanged("BCorCollarTall");
                }
            }
        }
        #endregion

        /// <summary>
        /// Null until a listener subscribes. Edits made before then still set IsDirty but notify no
        /// one, and later subscribers get no replay of earlier changes.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Called only from setters, after the backing field has changed. It sets IsDirty before
        /// raising the event, so a handler sees the flag already true. Because the method is
        /// protected and virtual, a subclass override that does not call this base version loses
        /// both the dirty flag and the event for every property.
        /// </summary>
        protected virtual void OnPropertyChanged(string name)
        {
            this.IsDirty = true;
            if (PropertyChanged != null)
                PropertyChanged(this, new PropertyChangedEventArgs(name));
        }
    }
}
