/*
 * Holds one row of editable values, mostly integers and decimals plus two strings, and reports
 * edits to listeners such as data bindings. Each property setter compares the incoming value with
 * its backing field. Only when they differ does it store the value and call OnPropertyChanged with
 * the property's own name. That method sets IsDirty to true and then raises PropertyChanged, so
 * every effective setter change both marks the object and notifies subscribers. Nothing here
 * validates ranges or computes one value from another, so each field stands on its own.
 */
using System.ComponentModel;

namespace ReSourceMain
{
    public class PKGCustPackInvExt : INotifyPropertyChanged
    {
        #region PROPERTYCHANGE

        /// <summary>
        /// Starts false and is set to true inside this class only by OnPropertyChanged. Clearing
        /// it, for example after a save, is up to the code that holds the object. Assigning it
        /// directly raises no PropertyChanged event, so a binding on IsDirty itself will not
        /// refresh.
        /// </summary>
        public bool IsDirty { get; set; }

        private int _archive;
        /// <summary>
        /// The equality guard makes repeated assignments of the same value free: setting Archive to
        /// 3 twice marks the object dirty once and raises one event, not two.
        /// </summary>
        public int Archive
        {
            get { return _archive; }
            set
            {
                if (_archive != value)
                {
                    // The field is assigned before OnPropertyChanged runs, so a handler that reads
                    // Archive during the event already sees the new value.
                    _archive = value;
                    OnPropertyChanged("Archive");
                }
            }
        }

        private decimal _packageIDNumber;
        /// <summary>
        /// Decimal comparison is by numeric value, not by scale. Changing 1.5m to 1.50m therefore
        /// counts as no change: no event fires and the field keeps 1.5m with its original scale.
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

        private int _myId;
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

        private int _pKGId;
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

        private int _sBoxes;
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

        private int _bInvboxes;
        public int BInvboxes
        {
            get { return _bInvboxes; }
            set
            {
                if (_bInvboxes != value)
                {
                    _bInvboxes = value;
                    OnPropertyChanged("BInvboxes");
                }
            }
        }

        private int _prodNum;
        public int ProdNum
        {
            get { return _prodNum; }
            set
            {
                if (_prodNum != value)
                {
                    _prodNum = value;
                    OnPropertyChanged("ProdNum");
                }
            }
        }

        private int _serviceNumber;
        public int ServiceNumber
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

        /// <summary>
        /// Starts as null. String inequality compares contents, so assigning a different string
        /// instance with the same characters is ignored, while switching between null and an empty
        /// string is a change and marks the object dirty.
        /// </summary>
        private string _invCode;
        public string InvCode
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

        /// <summary>
        /// Follows the same null start and content comparison as InvCode, and the value is stored
        /// exactly as given, with no trimming or length limit.
        /// </summary>
        private string _invDesc;
        public string InvDesc
        {
            get { return _invDesc; }
            set
            {
                if (_invDesc != value)
                {
                    _invDesc = value;
                    OnPropertyChanged("InvDesc");
                }
            }
        }

        private decimal _retailPrice;
        public decimal RetailPrice
        {
            get { return _retailPrice; }
            set
            {
                if (_retailPrice != value)
                {
                    _retailPrice = value;
                    OnPropertyChanged("RetailPrice");
                }
            }
        }

        private decimal _costPrice;
        public decimal CostPrice
        {
            get { return _costPrice; }
            set
            {
                if (_costPrice != value)
                {
                    _costPrice = value;
                    OnPropertyChanged("CostPrice");
                }
            }
        }

        private decimal _weight;
        public decimal Weight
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

        private decimal _size1;
        public decimal Size1
        {
            get { return _size1; }
            set
            {
                if (_size1 != value)
                {
                    _size1 = value;
                    OnPropertyChanged("Size1");
                }
            }
        }

        private decimal _size2;
        public decimal Size2
        {
            get { return _size2; }
            set
            {
                if (_size2 != value)
                {
                    _size2 = value;
                    OnPropertyChanged("Size2");
                }
            }
        }


        private decimal _size3;
        public decimal Size3
        {
            get { return _size3; }
            set
            {
                if (_size3 != value)
                {
                    _size3 = value;
                    OnPropertyChanged("Size3");
                }
            }
        }

        private int _schemeIDs1;
        public int SchemeIDs1
        {
            get { return _schemeIDs1; }
            set
            {
                if (_schemeIDs1 != value)
                {
                    _schemeIDs1 = value;
                    OnPropertyChanged("SchemeIDs1");
                }
            }
        }

        private int _schemeIDs2;
        public int SchemeIDs2
        {
            get { return _schemeIDs2; }
            set
            {
                if (_schemeIDs2 != value)
                {
                    _schemeIDs2 = value;
                    OnPropertyChanged("SchemeIDs2");
                }
            }
        }

        private int _schemeIDs3;
        public int SchemeIDs3
        {
            get { return _schemeIDs3; }
            set
            {
                if (_schemeIDs3 != value)
                {
                    _schemeIDs3 = value;
                    OnPropertyChanged("SchemeIDs3");
                }
            }
        }

        private int _schemeIDs4;
        public int SchemeIDs4
        {
            get { return _schemeIDs4; }
            set
            {
                if (_schemeIDs4 != value)
                {
                    _schemeIDs4 = value;
                    OnPropertyChanged("SchemeIDs4");
                }
            }
        }

        private decimal _amount;
        /// <summary>
        /// Like every numeric setter here, any value is accepted, including negatives. On a freshly
        /// built object, assigning zero matches the default and raises nothing.
        /// </summary>
        public decimal Amount
        {
            get { return _amount; }
            set
            {
                if (_amount != value)
                {
                    _amount = value;
                    OnPropertyChanged("Amount");
                }
            }
        }

        private int _units;
        public int Units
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

        private decimal _dispAmount;
        public decimal DispAmount
        {
            get { return _dispAmount; }
            set
            {
                if (_dispAmount != value)
                {
                    _dispAmount = value;
                    OnPropertyChanged("DispAmount");
                }
            }
        }

        private int _iType;
        public int IType
        {
            get { return _iType; }
            set
            {
                if (_iType != value)
                {
                    _iType = value;
                    OnPropertyChanged("IType");
                }
            }
        }

        private int _iIndex;
        /// <summary>
        /// The name passed to OnPropertyChanged matches the property name exactly, including its
        /// lowercase first letter. A handler comparing PropertyName with == has to use iIndex,
        /// since string comparison is case-sensitive.
        /// </summary>
        public int iIndex
        {
            get { return _iIndex; }
            set
            {
                if (_iIndex != value)
                {
                    _iIndex = value;
                    OnPropertyChanged("iIndex");
                }
            }
        }

        #endregion

        /// <summary>
        /// Stays null until someone subscribes. Setter changes made before then still mark the
        /// object dirty but notify no one.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Runs on every effective setter change. It sets IsDirty first, so a handler reading
        /// IsDirty inside the event already sees true, and then raises the event only if there are
        /// subscribers. Because it is protected and virtual, a subclass override that skips the
        /// base call would leave both the flag and the event untouched for every property.
        /// </summary>
        protected virtual void OnPropertyChanged(string name)
        {
            this.IsDirty = true;
            if (PropertyChanged != null)
                PropertyChanged(this, new PropertyChangedEventArgs(name));
        }
    }
}
