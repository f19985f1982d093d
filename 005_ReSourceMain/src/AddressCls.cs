using System.ComponentModel;

namespace ReSourceMain
{
    /// <summary>
    /// A description of the Addresses SQL table
    /// </summary>
    public class AddressCls : INotifyPropertyChanged
    {
        #region Properties and Fields
        /// <summary>
        /// Only OnPropertyChanged sets this flag. Because the setter is private, code outside the
        /// class can read it but not assign it. It starts false, and once any setter stores a value
        /// different from the current one, it stays true for the life of the instance. Loading a
        /// row through these setters over the null and zero defaults therefore marks it dirty too.
        /// </summary>
        public bool IsDirty { get; private set; }

        /// <summary>
        /// Archive is short here but int in PkgCustPackExt. Copying this value there widens
        /// implicitly, but the reverse needs a cast.
        /// </summary>
        private short _archive;
        /// <summary>
        /// archive 0 = false -1 = true
        /// </summary>
        public short Archive
        {
            get
            {
                return this._archive;
            }
            set
            {
                // Every property below uses the same compare-then-assign pattern. Assigning the
                // current value again raises nothing and leaves IsDirty unchanged.
                if (this._archive != value)
                {
                    this._archive = value;
                    // The literal must match the property name exactly, or listeners filtering on
                    // the name never see the change.
                    this.OnPropertyChanged("Archive");
                }
            }
        }

        private decimal _packageIDNumber;
        /// <summary>
        /// "the PackageIDNumber is a decimal (float) but should actually be an int.  Be sure to convert when using"
        /// </summary>
        public decimal PackageIDNumber
        {
            get
            {
                return this._packageIDNumber;
            }
            set
            {
                // Decimal equality ignores scale, so storing 7.0 over 7.00 is not a change. When
                // converting to int, (int)7.9 gives 7.
                if (this._packageIDNumber != value)
                {
                    this._packageIDNumber = value;
                    this.OnPropertyChanged("PackageIDNumber");
                }
            }
        }

        private int _myId;
        /// <summary>
        /// MyId
        /// </summary>
        public int MyId
        {
            get
            {
                return this._myId;
            }
            set
            {
                if (this._myId != value)
                {
                    this._myId = value;
                    this.OnPropertyChanged("MyId");
                }
            }
        }

        /// <summary>
        /// PKGId is long here but int in PkgCustPackExt. Copying this value there needs an explicit
        /// cast, which in an unchecked context turns 2147483648 into -2147483648.
        /// </summary>
        private long _pKGId;
        /// <summary>
        /// corresponds to the PKGID column in the pkg_custpack_ext table
        /// </summary>
        public long PKGId
        {
            get
            {
                return this._pKGId;
            }
            set
            {
                if (this._pKGId != value)
                {
                    this._pKGId = value;
                    this.OnPropertyChanged("PKGId");
                }
            }
        }

        private string _addrType;
        /// <summary>
        /// corresponds to the addrtype column in the Addresses table
        /// </summary>
        public string AddrType
        {
            get
            {
                return this._addrType;
            }
            set
            {
                // String != is an ordinal, case-sensitive value comparison. Null and an empty
                // string differ, so each replacing the other marks the record dirty.
                if (this._addrType != value)
                {
                    this._addrType = value;
                    this.OnPropertyChanged("AddrType");
                }
            }
        }

        private string _custNo;
        /// <summary>
        /// corresponds to the custno column in the Addresses table
        /// </summary>
        public string CustNo
        {
            get
            {
                return this._custNo;
            }
            set
            {
                if (this._custNo != value)
                {
                    this._custNo = value;
                    this.OnPropertyChanged("CustNo");
                }
            }
        }

        private string _name;
        /// <summary>
        /// corresponds to the name column in the Addresses table
        /// </summary>
        public string Name
        {
            get
            {
                return this._name;
            }
            set
            {
                if (this._name != value)
                {
                    this._name = value;
                    this.OnPropertyChanged("Name");
                }
            }
        }

        private string _attention;
        /// <summary>
        /// corresponds to the attention column in the Addresses table
        /// </summary>
        public string Attention
        {
            get
            {
                return this._attention;
            }
            set
            {
                if (this._attention != value)
                {
                    this._attention = value;
                    this.OnPropertyChanged("Attention");
                }
            }
        }

        private string _addr1;
        /// <summary>
        /// corresponds to the addr1 column in the Addresses table
        /// </summary>
        public string Addr1
        {
            get
            {
                return this._addr1;
            }
            set
            {
                if (this._addr1 != value)
                {
                    this._addr1 = value;
                    this.OnPropertyChanged("Addr1");
                }
            }
        }

        private string _addr2;
        /// <summary>
        /// corresponds to the addr2 column in the Addresses table
        /// </summary>
        public string Addr2
        {
            get
            {
                return this._addr2;
            }
            set
            {
                if (this._addr2 != value)
                {
                    this._addr2 = value;
                    this.OnPropertyChanged("Addr2");
                }
            }
        }

        private string _addr3;
        /// <summary>
        /// corresponds to the addr3 column in the Addresses table
        /// </summary>
        public string Addr3
        {
            get
            {
                return this._addr3;
            }
            set
            {
                if (this._addr3 != value)
                {
                    this._addr3 = value;
                    this.OnPropertyChanged("Addr3");
                }
            }
        }

        private string _city;
        /// <summary>
        /// corresponds to the city column in the Addresses table
        /// </summary>
        public string City
        {
            get
            {
                return this._city;
            }
            set
            {
                if (this._city != value)
                {
                    this._city = value;
                    this.OnPropertyChanged("City");
                }
            }
        }

        private string _state;
        /// <summary>
        /// corresponds to the state column in the Addresses table
        /// </summary>
        public string State
        {
            get
            {
                return this._state;
            }
            set
            {
                if (this._state != value)
                {
                    this._state = value;
                    this.OnPropertyChanged("State");
                }
            }
        }

        private string _postal;
        /// <summary>
        /// corresponds to the postal column in the Addresses table
        /// </summary>
        public string Postal
        {
            get
            {
                return this._postal;
            }
            set
            {
                if (this._postal != value)
                {
                    this._postal = value;
                    this.OnPropertyChanged("Postal");
                }
            }
        }

        private string _country;
        /// <summary>
        /// corresponds to the country column in the Addresses table
        /// </summary>
        public string Country
        {
            get
            {
                return this._country;
            }
            set
            {
                if (this._country != value)
                {
                    this._country = value;
                    this.OnPropertyChanged("Country");
                }
            }
        }

        private string _cCode;
        /// <summary>
        /// corresponds to the ccode column in the Addresses table
        /// </summary>
        public string CCode
        {
            get
            {
                return this._cCode;
            }
            set
            {
                if (this._cCode != value)
                {
                    this._cCode = value;
                    this.OnPropertyChanged("CCode");
                }
            }
        }

        private string _phone;
        /// <summary>
        /// corresponds to the phone column in the Addresses table
        /// </summary>
        public string Phone
        {
            get
            {
                return this._phone;
            }
            set
            {
                if (this._phone != value)
                {
                    this._phone = value;
                    this.OnPropertyChanged("Phone");
                }
            }
        }

        private string _fax;
        /// <summary>
        /// corresponds to the fax column in the Addresses table
        /// </summary>
        public string Fax
        {
            get
            {
                return this._fax;
            }
            set
            {
                if (this._fax != value)
                {
                    this._fax = value;
                    this.OnPropertyChanged("Fax");
                }
            }
        }

        /// <summary>
        /// This property name is lowercase, and the notification below uses the same spelling. A
        /// listener filtering on "Email" receives nothing.
        /// </summary>
        private string _email;
        /// <summary>
        /// corresponds to the email column in the Addresses table
        /// </summary>
        public string email
        {
            get
            {
                return this._email;
            }
            set
            {
                if (this._email != value)
                {
                    this._email = value;
                    this.OnPropertyChanged("email");
                }
            }
        }

        private string _pager;
        /// <summary>
        /// corresponds to the pager column in the Addresses table
        /// </summary>
        public string Pager
        {
            get
            {
                return this._pager;
            }
            set
            {
                if (this._pager != value)
                {
                    this._pager = value;
                    this.OnPropertyChanged("Pager");
                }
            }
        }

        private string _eINumber;
        /// <summary>
        /// corresponds to the einumber column in the Addresses table
        /// </summary>
        public string EINumber
        {
            get
            {
                return this._eINumber;
            }
            set
            {
                if (this._eINumber != value)
                {
                    this._eINumber = value;
                    this.OnPropertyChanged("EINumber");
                }
            }
        }

        private string _uPSNum;
        /// <summary>
        /// corresponds to the upsnum column in the Addresses table
        /// </summary>
        public string UPSNum
        {
            get
            {
                return this._uPSNum;
            }
            set
            {
                if (this._uPSNum != value)
                {
                    this._uPSNum = value;
                    this.OnPropertyChanged("UPSNum");
                }
            }
        }

        private string _department;
        /// <summary>
        /// corresponds to the department column in the Addresses table
        /// </summary>
        public string Department
        {
            get
            {
                return this._department;
            }
            set
            {
                if (this._department != value)
                {
                    this._department = value;
                    this.OnPropertyChanged("Department");
                }
            }
        }

        private string _workPhone;
        /// <summary>
        /// corresponds to the WorkPhone column in the Addresses table
        /// </summary>
        public string WorkPhone
        {
            get
            {
                return this._workPhone;
            }
            set
            {
                if (this._workPhone != value)
                {
                    this._workPhone = value;
                    this.OnPropertyChanged("WorkPhone");
                }
            }
        }

        private int _EmailOptOut;
        /// <summary>
        /// corresponds to the EmailOptOut column in the Addresses table
        /// </summary>
        public int EmailOptOut
        {
            get
            {
                return this._EmailOptOut;
            }
            set
            {
                if (this._EmailOptOut != value)
                {
                    this._EmailOptOut = value;
                    this.OnPropertyChanged("EmailOptOut");
                }
            }
        }
        #endregion

        #region Property Change Notifications
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Because this method is private, a subclass can only set IsDirty or raise notifications
        /// by going through the public setters.
        /// </summary>
        private void OnPropertyChanged(string name)
        {
            // The flag is set before any handler runs, so handlers see the record as modified. It
            // stays set if a handler throws.
            this.IsDirty = true;

            // Copying the delegate to a local means the null check and the call use the same
            // instance. An unsubscribe on another thread in between cannot then cause a
            // NullReferenceException.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                // Handlers run synchronously on the assigning thread before the setter returns.
                handler(this, new PropertyChangedEventArgs(name));
            }
        }
        #endregion
    }
}
