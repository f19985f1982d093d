using System.ComponentModel;

namespace ReSourceMain
{
    /// <summary>
    /// One extra service chosen for a package, with its cost and retail price, using the same
    /// compare, store and notify setters as FedExInfo. Two differences matter: IsDirty has a public
    /// setter here, and OnPropertyChanged is protected virtual.
    /// </summary>
    public class SpecialsCls : INotifyPropertyChanged
    {
        /// <summary>
        /// A short holds -32768 to 32767. Taking FedExInfo.Archive, an int, into this property
        /// needs an explicit cast.
        /// </summary>
        private short _archive;
        private decimal _packageIDNumber;
        private int _myId;
        private int _spclID;
        private long _pKGId;
        private int _idx;
        private int _spclType;
        private string _selected;
        private string _typeName;
        private string _serviceTrack;
        private decimal _value1;
        private double _dblValue1;
        private decimal _value2;
        private string _selection0;
        private string _selectionText0;
        private string _selection1;
        private string _selectionText1;
        private decimal _cost;
        private decimal _retail;
        private int _specialOption0;
        private int _specialOption1;
        private int _specialOption2;
        private int _specialOption3;
        private int _selectionIndex;
        private string _specialReportingText;
        private string _ServiceName;
        /// <summary>
        /// Gets whether the class is dirty.
        /// </summary>
        public bool IsDirty { get; set; }

        /// <summary>
        /// Gets or sets the value for Archive
        /// </summary>
        public short Archive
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
        /// Gets or sets the value for PackageIDNumber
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

        /// <summary>
        /// Gets or sets the value for MyId
        /// </summary>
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
        /// Gets or sets the value for SpclID
        /// </summary>
        public int SpclID
        {
            get { return _spclID; }
            set
            {
                if (_spclID != value)
                {
                    _spclID = value;
                    OnPropertyChanged("SpclID");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for PKGId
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

        /// <summary>
        /// Gets or sets the value for Idx
        /// </summary>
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

        /// <summary>
        /// Gets or sets the value for SpclType
        /// </summary>
        public int SpclType
        {
            get { return _spclType; }
            set
            {
                if (_spclType != value)
                {
                    _spclType = value;
                    OnPropertyChanged("SpclType");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Selected
        /// </summary>
        public string Selected
        {
            get { return _selected; }
            set
            {
                if (_selected != value)
                {
                    _selected = value;
                    OnPropertyChanged("Selected");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for ServiceName
        /// </summary>
        public string ServiceName
        {
            get { return _ServiceName; }
            set
            {
                if (_ServiceName != value)
                {
                    _ServiceName = value;
                    OnPropertyChanged("ServiceName");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Type
        /// </summary>
        public string TypeName
        {
            get { return _typeName; }
            set
            {
                if (_typeName != value)
                {
                    _typeName = value;
                    OnPropertyChanged("TypeName");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Id
        /// </summary>
        public string ServiceTrack
        {
            get { return _serviceTrack; }
            set
            {
                if (_serviceTrack != value)
                {
                    _serviceTrack = value;
                    OnPropertyChanged("ServiceTrack");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Value1
        /// </summary>
        public decimal Value1
        {
            get { return _value1; }
            set
            {
                // Value1 and DblValue1 are separate fields, and setting one never updates the
                // other. Decimal comparison ignores scale, so 2.50m over 2.5m raises nothing.
                if (_value1 != value)
                {
                    _value1 = value;
                    OnPropertyChanged("Value1");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for DblValue1
        /// </summary>
        public double DblValue1
        {
            get { return _dblValue1; }
            set
            {
                // Exact double comparison applies here. Assigning NaN raises the event on every
                // assignment, because NaN never equals itself.
                if (_dblValue1 != value)
                {
                    _dblValue1 = value;
                    OnPropertyChanged("DblValue1");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Value2
        /// </summary>
        public decimal Value2
        {
            get { return _value2; }
            set
            {
                if (_value2 != value)
                {
                    _value2 = value;
                    OnPropertyChanged("Value2");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Selection0
        /// </summary>
        public string Selection0
        {
            get { return _selection0; }
            set
            {
                if (_selection0 != value)
                {
                    _selection0 = value;
                    OnPropertyChanged("Selection0");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for SelectionText0
        /// </summary>
        public string SelectionText0
        {
            get { return _selectionText0; }
            set
            {
                if (_selectionText0 != value)
                {
                    _selectionText0 = value;
                    OnPropertyChanged("SelectionText0");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Selection1
        /// </summary>
        public string Selection1
        {
            get { return _selection1; }
            set
            {
                if (_selection1 != value)
                {
                    _selection1 = value;
                    OnPropertyChanged("Selection1");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for SelectionText1
        /// </summary>
        public string SelectionText1
        {
            get { return _selectionText1; }
            set
            {
                if (_selectionText1 != value)
                {
                    _selectionText1 = value;
                    OnPropertyChanged("SelectionText1");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Cost
        /// </summary>
        public decimal Cost
        {
            get { return _cost; }
            set
            {
                // Cost and Retail are independent decimals. For example, Cost 4.50 and Retail 6.00
                // are both stored exactly as given; no margin is derived, and Retail is not
                // required to exceed Cost.
                if (_cost != value)
                {
                    _cost = value;
                    OnPropertyChanged("Cost");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Retail
        /// </summary>
        public decimal Retail
        {
            get { return _retail; }
            set
            {
                if (_retail != value)
                {
                    _retail = value;
                    OnPropertyChanged("Retail");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for SpecialOption0
        /// </summary>
        public int SpecialOption0
        {
            get { return _specialOption0; }
            set
            {
                if (_specialOption0 != value)
                {
                    _specialOption0 = value;
                    OnPropertyChanged("SpecialOption0");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for SpecialOption1
        /// </summary>
        public int SpecialOption1
        {
            get { return _specialOption1; }
            set
            {
                if (_specialOption1 != value)
                {
                    _specialOption1 = value;
                    OnPropertyChanged("SpecialOption1");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for SpecialOption2
        /// </summary>
        public int SpecialOption2
        {
            get { return _specialOption2; }
            set
            {
                if (_specialOption2 != value)
                {
                    _specialOption2 = value;
                    OnPropertyChanged("SpecialOption2");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for SpecialOption3
        /// </summary>
        public int SpecialOption3
        {
            get { return _specialOption3; }
            set
            {
                if (_specialOption3 != value)
                {
                    _specialOption3 = value;
                    OnPropertyChanged("SpecialOption3");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for SelectionIndex
        /// </summary>
        public int SelectionIndex
        {
            get { return _selectionIndex; }
            set
            {
                // The index is not checked against Selection0 or Selection1, so -1 or any other
                // int is accepted.
                if (_selectionIndex != value)
                {
                    _selectionIndex = value;
                    OnPropertyChanged("SelectionIndex");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for SpecialReportingText
        /// </summary>
        public string SpecialReportingText
        {
            get { return _specialReportingText; }
            set
            {
                if (_specialReportingText != value)
                {
                    _specialReportingText = value;
                    OnPropertyChanged("SpecialReportingText");
                }
            }
        }
        /// <summary>
        /// Occurs when a property value changes.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Called when a property has changed.
        /// </summary>
        /// <param name="name">The property name.</param>
        protected virtual void OnPropertyChanged(string name)
        {
            // The flag is set before handlers run, so they see true. Because the setter is public,
            // callers can reset IsDirty to false, and the next real change sets it true again.
            // Assigning IsDirty itself raises no event. An override of this method that does not
            // call the base version skips both the flag and the event.
            IsDirty = true;
            // The local copy keeps an unsubscribe on another thread between the check and the call
            // from causing a call through null.
            var handler = PropertyChanged;
            // Handlers run synchronously. If one throws, the exception leaves the setter with the
            // new value already stored.
            if (handler != null) handler(this, new PropertyChangedEventArgs(name));
        }
    }
}
