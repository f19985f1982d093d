using System.ComponentModel;

namespace ReSourceMain
{
    /// <summary>
    /// A description of the Pkg_CustPack_Ext SQL table
    /// </summary>
    public class PkgCustPackExt : INotifyPropertyChanged
    {
        #region Properties and Fields
        /// <summary>
        /// IsDirty starts false, and only OnPropertyChanged sets it to true, after a setter has
        /// stored a different value. The setter is public, so the caller can clear the flag after
        /// saving, and doing so raises no change notification. A new instance has null strings and
        /// zero numbers, so loading a row through these setters marks it dirty whenever a column
        /// differs from those defaults. Clear the flag after loading if only later edits should
        /// count.
        /// </summary>
        public bool IsDirty { get; set; }

        /// <summary>
        /// Archive is int here but short in AddressCls. The setter does not check the value, so any
        /// number besides 0 or -1 is stored as given and marks the record dirty.
        /// </summary>
        private int _archive;
        /// <summary>
        /// archive 0 = false -1 = true
        /// </summary>
        public int Archive 
        { 
            get
            {
                return this._archive;
            }
            set
            {
                // Every setter in this class compares before it assigns, so writing the current
                // value again neither raises PropertyChanged nor sets IsDirty.
                if (this._archive != value)
                {
                    // The field is written before the notification so that a handler reading the
                    // property sees the new value.
                    this._archive = value;
                    // This string must match the property name exactly. If the property is renamed
                    // without changing the literal, listeners watching the new name are never told
                    // of changes.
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
            // Casting with (int) drops the fraction toward zero, so 12.7 becomes 12. Values
            // outside the int range throw OverflowException.
            get
            {
                return this._packageIDNumber;
            }
            set
            {
                // Decimal equality compares numeric value, not scale, so storing 5.00 over 5.0
                // counts as no change.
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

        private int _pKGId;
        /// <summary>
        /// corresponds to the PKGID column in the pkg_custpack_ext table
        /// </summary>
        public int PKGId
        {
            // PKGId is int here but long in AddressCls. Copying that value in needs an explicit
            // cast, and in an unchecked context 2147483648 becomes -2147483648.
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

        private int _sId;
        /// <summary>
        /// corresponds to the SId column in the pkg_custpack_ext table
        /// </summary>
        public int SId
        {
            get
            {
                return this._sId;
            }
            set
            {
                if (this._sId != value)
                {
                    this._sId = value;
                    this.OnPropertyChanged("SId");
                }
            }
        }

        private string _sName;
	    /// <summary>
        /// corresponds to the SName column in the pkg_custpack_ext table
	    /// </summary>
        public string SName
        {
            get
            {
                return this._sName;
            }
            set
            {
                // String != compares by value, ordinal and case sensitive. Replacing null with an
                // empty string, or "abc" with "ABC", counts as a change and marks the record
                // dirty.
                if (this._sName != value)
                {
                    this._sName = value;
                    this.OnPropertyChanged("SName");
                }
            }
        }

        private decimal _sItemSize1;
        /// <summary>        
        /// corresponds to the ItemSize1 column in the pkg_custpack_ext table
        /// </summary>
        public decimal SItemSize1
        {
            get
            {
                return this._sItemSize1;
            }
            set
            {
                if (this._sItemSize1 != value)
                {
                    this._sItemSize1 = value;
                    this.OnPropertyChanged("SItemSize1");
                }
            }
        }

        private decimal _sItemSize2;
        /// <summary>        
        /// corresponds to the ItemSize2 column in the pkg_custpack_ext table
        /// </summary>
        public decimal SItemSize2
        {
            get
            {
                return this._sItemSize2;
            }
            set
            {
                if (this._sItemSize2 != value)
                {
                    this._sItemSize2 = value;
                    this.OnPropertyChanged("SItemSize2");
                }
            }
        }

        private decimal _sItemSize3;
        /// <summary>
        /// corresponds to the ItemSize3 column in the pkg_custpack_ext table
        /// </summary>
        public decimal SItemSize3
        {
            get
            {
                return this._sItemSize3;
            }
            set
            {
                if (this._sItemSize3 != value)
                {
                    this._sItemSize3 = value;
                    this.OnPropertyChanged("SItemSize3");
                }
            }
        }

        private int _sFreeSpace;
        /// <summary>
        /// corresponds to the FreeSpace column in the pkg_custpack_ext table
        /// </summary>
        public int SFreeSpace
        {
            get
            {
                return this._sFreeSpace;
            }
            set
            {
                if (this._sFreeSpace != value)
                {
                    this._sFreeSpace = value;
                    this.OnPropertyChanged("SFreeSpace");
                }
            }
        }

        private int _sPriceFormula;
        /// <summary>
        /// corresponds to the PriceFormula column in the pkg_custpack_ext table
        /// </summary>
        public int SPriceFormula
        {
            get
            {
                return this._sPriceFormula;
            }
            set
            {
                if (this._sPriceFormula != value)
                {
                    this._sPriceFormula = value;
                    this.OnPropertyChanged("SPriceFormula");
                }
            }
        }

        private decimal _sRetailPrice;
        /// <summary>
        /// corresponds to the RetailPrice column in the pkg_custpack_ext table
        /// </summary>
        public decimal SRetailPrice
        {
            get
            {
                return this._sRetailPrice;
            }
            set
            {
                if (this._sRetailPrice != value)
                {
                    this._sRetailPrice = value;
                    this.OnPropertyChanged("SRetailPrice");
                }
            }
        }

        private decimal _sCostPrice;
        /// <summary>
        /// corresponds to the CostPrice column in the pkg_custpack_ext table
        /// </summary>
        public decimal SCostPrice
        {
            get
            {
                return this._sCostPrice;
            }
            set
            {
                if (this._sCostPrice != value)
                {
                    this._sCostPrice = value;
                    this.OnPropertyChanged("SCostPrice");
                }
            }
        }

        private decimal _sMinimum;
        /// <summary>
        /// corresponds to the Minimum column in the pkg_custpack_ext table
        /// </summary>
        public decimal SMinimum
        {
            get
            {
                return this._sMinimum;
            }
            set
            {
                if (this._sMinimum != value)
                {
                    this._sMinimum = value;
                    this.OnPropertyChanged("SMinimum");
                }
            }
        }

        private int _sLaborFormula;
        /// <summary>
        /// corresponds to the LaborFormula column in the pkg_custpack_ext table
        /// </summary>
        public int SLaborFormula
        {
            get
            {
                return this._sLaborFormula;
            }
            set
            {
                if (this._sLaborFormula != value)
                {
                    this._sLaborFormula = value;
                    this.OnPropertyChanged("SLaborFormula");
                }
            }
        }

        private int _sMinutes;
        /// <summary>
        /// corresponds to the Minutes column in the pkg_custpack_ext table
        /// </summary>
        public int SMinutes
        {
            get
            {
                return this._sMinutes;
            }
            set
            {
                if (this._sMinutes != value)
                {
                    this._sMinutes = value;
                    this.OnPropertyChanged("SMinutes");
                }
            }
        }

        private int _sCustomMinutes;
        /// <summary>
        /// corresponds to the CustomMinutes column in the pkg_custpack_ext table
        /// </summary>
        public int SCustomMinutes
        {
            get
            {
                return this._sCustomMinutes;
            }
            set
            {
                if (this._sCustomMinutes != value)
                {
                    this._sCustomMinutes = value;
                    this.OnPropertyChanged("SCustomMinutes");
                }
            }
        }

        private decimal _sLaborCost;
        /// <summary>
        /// corresponds to the LaborCost column in the pkg_custpack_ext table
        /// </summary>
        public decimal SLaborCost
        {
            get
            {
                return this._sLaborCost;
            }
            set
            {
                if (this._sLaborCost != value)
                {
                    this._sLaborCost = value;
                    this.OnPropertyChanged("SLaborCost");
                }
            }
        }

        private decimal _sSubtotalRetailprice;
        /// <summary>
        /// corresponds to the SubtotalRetailprice column in the pkg_custpack_ext table
        /// </summary>
        public decimal SSubtotalRetailprice
        {
            get
            {
                return this._sSubtotalRetailprice;
            }
            set
            {
                if (this._sSubtotalRetailprice != value)
                {
                    this._sSubtotalRetailprice = value;
                    this.OnPropertyChanged("SSubtotalRetailprice");
                }
            }
        }

        private decimal _sSubtotalCostprice;
        /// <summary>
        /// corresponds to the SubtotalCostprice column in the pkg_custpack_ext table
        /// </summary>
        public decimal SSubtotalCostprice
        {
            get
            {
                return this._sSubtotalCostprice;
            }
            set
            {
                if (this._sSubtotalCostprice != value)
                {
                    this._sSubtotalCostprice = value;
                    this.OnPropertyChanged("SSubtotalCostprice");
                }
            }
        }

        private decimal _sSubtotalweight;
        /// <summary>
        /// corresponds to the Subtotalweight column in the pkg_custpack_ext table
        /// </summary>
        public decimal SSubtotalweight
        {
            get
            {
                return this._sSubtotalweight;
            }
            set
            {
                if (this._sSubtotalweight != value)
                {
                    this._sSubtotalweight = value;
                    this.OnPropertyChanged("SSubtotalweight");
                }
            }
        }

        private decimal _sFinalSize1;
        /// <summary>
        /// corresponds to the FinalSize1 column in the pkg_custpack_ext table
        /// </summary>
        public decimal SFinalSize1
        {
            get
            {
                return this._sFinalSize1;
            }
            set
            {
                if (this._sFinalSize1 != value)
                {
                    this._sFinalSize1 = value;
                    this.OnPropertyChanged("SFinalSize1");
                }
            }
        }

        private decimal _sFinalSize2;
        /// <summary>
        /// corresponds to the FinalSize2 column in the pkg_custpack_ext table
        /// </summary>
        public decimal SFinalSize2
        {
            get
            {
                return this._sFinalSize2;
            }
            set
            {
                if (this._sFinalSize2 != value)
                {
                    this._sFinalSize2 = value;
                    this.OnPropertyChanged("SFinalSize2");
                }
            }
        }

        private decimal _sFinalSize3;
        /// <summary>
        /// corresponds to the FinalSize3 column in the pkg_custpack_ext table
        /// </summary>
        public decimal SFinalSize3
        {
            get
            {
                return this._sFinalSize3;
            }
            set
            {
                if (this._sFinalSize3 != value)
                {
                    this._sFinalSize3 = value;
                    this.OnPropertyChanged("SFinalSize3");
                }
            }
        }

        private int _sRotatable;
        /// <summary>
        /// corresponds to the Rotatable column in the pkg_custpack_ext table
        /// </summary>
        public int SRotatable
        {
            get
            {
                return this._sRotatable;
            }
            set
            {
                if (this._sRotatable != value)
                {
                    this._sRotatable = value;
                    this.OnPropertyChanged("SRotatable");
                }
            }
        }

        private string _comment;
        /// <summary>
        /// corresponds to the Comment column in the pkg_custpack_ext table
        /// </summary>
        public string Comment
        {
            get
            {
                return this._comment;
            }
            set
            {
                if (this._comment != value)
                {
                    this._comment = value;
                    this.OnPropertyChanged("Comment");
                }
            }
        }

        private decimal _extraBraceSeparation;
	    /// <summary>
        /// corresponds to the ExtraBraceSeparation column in the pkg_custpack_ext table
	    /// </summary>
        public decimal ExtraBraceSeparation
        {
            get
            {
                return this._extraBraceSeparation;
            }
            set
            {
                if (this._extraBraceSeparation != value)
                {
                    this._extraBraceSeparation = value;
                    this.OnPropertyChanged("ExtraBraceSeparation");
                }
            }
        }
        #endregion

        #region Property Change Notifications
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Every setter calls this only after its field has actually changed. An override must call
        /// this base method, or edits made through the setters will stop setting IsDirty.
        /// </summary>
        protected virtual void OnPropertyChanged(string name)
        {
            // The flag is set before handlers run, so a handler sees the record as modified. It
            // stays set even if a handler throws.
            this.IsDirty = true;

            // Copying the delegate to a local keeps the null check and the call on the same
            // instance. A subscriber removed on another thread between the two cannot then cause a
            // NullReferenceException.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                // Handlers run synchronously on the assigning thread, before the setter returns.
                handler(this, new PropertyChangedEventArgs(name));
            }
        }
        #endregion
    }
}
