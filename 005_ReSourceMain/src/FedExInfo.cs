using System.ComponentModel;

namespace ReSourceMain
{
    /// <summary>
    /// One shipping record per package. Every property follows the same rule: compare, then store,
    /// then notify. Assigning a value equal to the current one neither raises PropertyChanged nor
    /// sets IsDirty. A newly constructed instance therefore starts clean, with numbers at zero,
    /// strings null and the bool false.
    /// </summary>
    public class FedExInfo : INotifyPropertyChanged
    {
        /// <summary>
        /// The backing fields are written only by their property setters. Writing a field directly
        /// skips both the notification and the dirty flag, so listeners would miss the change.
        /// </summary>
        private int _archive;
        private decimal _packageIDNumber;
        private int _myId;
        private int _pKGId;
        private string _rampId;
        private string _aSTRABarcode;
        private string _uRSARoutingCode;
        private string _labelData;
        private string _uRSAPrefixCode;
        private string _shipAlertMessage;
        private string _futureDayShipment;
        private string _cODLabelData;
        private string _cODReturnCommitment;
        private string _cODReturnASTRABarcode;
        private string _cODReturnTrackingNumber;
        private string _cODReturnFormId;
        private string _formId;
        private string _nAFTAFlag;
        private string _destStationId;
        private string _destLocationId;
        private decimal _rebates;
        private string _dutiesPayType;
        private string _recipientCustomsIdType;
        private string _recipientCustomsIdValue;
        private double _insuranceChargesAmount;
        private string _commercialInvoiceComment1;
        private string _commercialInvoiceComment2;
        private string _commercialInvoiceComment3;
        private double _commercialInvoiceFreightChargeAmount;
        private double _commercialInvoiceTaxesOrMiscellaneousChargeAmount;
        private int _commercialInvoicePurpose;
        private string _commercialInvoiceCustomerInvoiceNumber;
        private int _commercialInvoiceTermsOfSale;
        private int _exportDetailB13AFilingOption;
        private string _exportDetailExportComplianceStatement;
        private bool _partiestoTransactionAreRelated;
        private double _commercialInvoicePackingChargesAmount;
        private int _commercialInvoiceDetails;
        private double _commercialInvoiceHandlingChargesAmount;
        private double _commercialInvoiceTotalChargesAmount;
        /// <summary>
        /// Gets whether the class is dirty.
        /// </summary>
        public bool IsDirty { get; private set; }

        /// <summary>
        /// Gets or sets the value for Archive
        /// </summary>
        public int Archive
        {
            get { return _archive; }
            set
            {
                // Integer comparison is exact. For example, changing Archive from 0 to 1 raises
                // "Archive" once, and assigning 1 again raises nothing.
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
                // Decimal equality ignores trailing zeros, so 5.0m == 5.00m. Assigning 5.00m over
                // a stored 5.0m counts as no change, and the stored value keeps its scale of 5.0.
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
        /// Gets or sets the value for PKGId
        /// </summary>
        public int PKGId
        {
            get { return _pKGId; }
            set
            {
                // This is an int, while SpecialsCls.PKGId is a long. Copying a value across needs
                // an explicit cast. Outside a checked context, a value above 2,147,483,647 wraps
                // to a negative number instead of throwing.
                if (_pKGId != value)
                {
                    _pKGId = value;
                    OnPropertyChanged("PKGId");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for RampId
        /// </summary>
        public string RampId
        {
            get { return _rampId; }
            set
            {
                // String != compares contents ordinally and case-sensitively. Changing "abc" to
                // "ABC" raises the event. Null and "" are distinct values, so replacing null with
                // "" also raises and marks the record dirty.
                if (_rampId != value)
                {
                    _rampId = value;
                    OnPropertyChanged("RampId");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for ASTRABarcode
        /// </summary>
        public string ASTRABarcode
        {
            get { return _aSTRABarcode; }
            set
            {
                if (_aSTRABarcode != value)
                {
                    _aSTRABarcode = value;
                    OnPropertyChanged("ASTRABarcode");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for URSARoutingCode
        /// </summary>
        public string URSARoutingCode
        {
            get { return _uRSARoutingCode; }
            set
            {
                if (_uRSARoutingCode != value)
                {
                    _uRSARoutingCode = value;
                    OnPropertyChanged("URSARoutingCode");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for LabelData
        /// </summary>
        public string LabelData
        {
            get { return _labelData; }
            set
            {
                if (_labelData != value)
                {
                    _labelData = value;
                    OnPropertyChanged("LabelData");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for URSAPrefixCode
        /// </summary>
        public string URSAPrefixCode
        {
            get { return _uRSAPrefixCode; }
            set
            {
                if (_uRSAPrefixCode != value)
                {
                    _uRSAPrefixCode = value;
                    OnPropertyChanged("URSAPrefixCode");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for ShipAlertMessage
        /// </summary>
        public string ShipAlertMessage
        {
            get { return _shipAlertMessage; }
            set
            {
                if (_shipAlertMessage != value)
                {
                    _shipAlertMessage = value;
                    OnPropertyChanged("ShipAlertMessage");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for FutureDayShipment
        /// </summary>
        public string FutureDayShipment
        {
            get { return _futureDayShipment; }
            set
            {
                if (_futureDayShipment != value)
                {
                    _futureDayShipment = value;
                    OnPropertyChanged("FutureDayShipment");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CODLabelData
        /// </summary>
        public string CODLabelData
        {
            get { return _cODLabelData; }
            set
            {
                if (_cODLabelData != value)
                {
                    _cODLabelData = value;
                    OnPropertyChanged("CODLabelData");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CODReturnCommitment
        /// </summary>
        public string CODReturnCommitment
        {
            get { return _cODReturnCommitment; }
            set
            {
                if (_cODReturnCommitment != value)
                {
                    _cODReturnCommitment = value;
                    OnPropertyChanged("CODReturnCommitment");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CODReturnASTRABarcode
        /// </summary>
        public string CODReturnASTRABarcode
        {
            get { return _cODReturnASTRABarcode; }
            set
            {
                if (_cODReturnASTRABarcode != value)
                {
                    _cODReturnASTRABarcode = value;
                    OnPropertyChanged("CODReturnASTRABarcode");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CODReturnTrackingNumber
        /// </summary>
        public string CODReturnTrackingNumber
        {
            get { return _cODReturnTrackingNumber; }
            set
            {
                if (_cODReturnTrackingNumber != value)
                {
                    _cODReturnTrackingNumber = value;
                    OnPropertyChanged("CODReturnTrackingNumber");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CODReturnFormId
        /// </summary>
        public string CODReturnFormId
        {
            get { return _cODReturnFormId; }
            set
            {
                if (_cODReturnFormId != value)
                {
                    _cODReturnFormId = value;
                    OnPropertyChanged("CODReturnFormId");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for FormId
        /// </summary>
        public string FormId
        {
            get { return _formId; }
            set
            {
                if (_formId != value)
                {
                    _formId = value;
                    OnPropertyChanged("FormId");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for NAFTAFlag
        /// </summary>
        public string NAFTAFlag
        {
            get { return _nAFTAFlag; }
            set
            {
                if (_nAFTAFlag != value)
                {
                    _nAFTAFlag = value;
                    OnPropertyChanged("NAFTAFlag");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for DestStationId
        /// </summary>
        public string DestStationId
        {
            get { return _destStationId; }
            set
            {
                if (_destStationId != value)
                {
                    _destStationId = value;
                    OnPropertyChanged("DestStationId");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for DestLocationId
        /// </summary>
        public string DestLocationId
        {
            get { return _destLocationId; }
            set
            {
                if (_destLocationId != value)
                {
                    _destLocationId = value;
                    OnPropertyChanged("DestLocationId");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for Rebates
        /// </summary>
        public decimal Rebates
        {
            get { return _rebates; }
            set
            {
                // Any decimal is stored as given, including negative amounts; no range is enforced
                // here.
                if (_rebates != value)
                {
                    _rebates = value;
                    OnPropertyChanged("Rebates");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for DutiesPayType
        /// </summary>
        public string DutiesPayType
        {
            get { return _dutiesPayType; }
            set
            {
                if (_dutiesPayType != value)
                {
                    _dutiesPayType = value;
                    OnPropertyChanged("DutiesPayType");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for RecipientCustomsIdType
        /// </summary>
        public string RecipientCustomsIdType
        {
            get { return _recipientCustomsIdType; }
            set
            {
                if (_recipientCustomsIdType != value)
                {
                    _recipientCustomsIdType = value;
                    OnPropertyChanged("RecipientCustomsIdType");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for RecipientCustomsIdValue
        /// </summary>
        public string RecipientCustomsIdValue
        {
            get { return _recipientCustomsIdValue; }
            set
            {
                if (_recipientCustomsIdValue != value)
                {
                    _recipientCustomsIdValue = value;
                    OnPropertyChanged("RecipientCustomsIdValue");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for InsuranceChargesAmount
        /// </summary>
        public double InsuranceChargesAmount
        {
            get { return _insuranceChargesAmount; }
            set
            {
                // Doubles are compared exactly. A computed 0.1 + 0.2 replacing a stored 0.3 counts
                // as a change, because the two differ in the last bit. NaN never equals itself, so
                // assigning NaN raises and sets IsDirty every time, even when the field already
                // holds NaN.
                if (_insuranceChargesAmount != value)
                {
                    _insuranceChargesAmount = value;
                    OnPropertyChanged("InsuranceChargesAmount");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceComment1
        /// </summary>
        public string CommercialInvoiceComment1
        {
            get { return _commercialInvoiceComment1; }
            set
            {
                if (_commercialInvoiceComment1 != value)
                {
                    _commercialInvoiceComment1 = value;
                    OnPropertyChanged("CommercialInvoiceComment1");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceComment2
        /// </summary>
        public string CommercialInvoiceComment2
        {
            get { return _commercialInvoiceComment2; }
            set
            {
                if (_commercialInvoiceComment2 != value)
                {
                    _commercialInvoiceComment2 = value;
                    OnPropertyChanged("CommercialInvoiceComment2");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceComment3
        /// </summary>
        public string CommercialInvoiceComment3
        {
            get { return _commercialInvoiceComment3; }
            set
            {
                if (_commercialInvoiceComment3 != value)
                {
                    _commercialInvoiceComment3 = value;
                    OnPropertyChanged("CommercialInvoiceComment3");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceFreightChargeAmount
        /// </summary>
        public double CommercialInvoiceFreightChargeAmount
        {
            get { return _commercialInvoiceFreightChargeAmount; }
            set
            {
                if (_commercialInvoiceFreightChargeAmount != value)
                {
                    _commercialInvoiceFreightChargeAmount = value;
                    OnPropertyChanged("CommercialInvoiceFreightChargeAmount");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceTaxesOrMiscellaneousChargeAmount
        /// </summary>
        public double CommercialInvoiceTaxesOrMiscellaneousChargeAmount
        {
            get { return _commercialInvoiceTaxesOrMiscellaneousChargeAmount; }
            set
            {
                if (_commercialInvoiceTaxesOrMiscellaneousChargeAmount != value)
                {
                    _commercialInvoiceTaxesOrMiscellaneousChargeAmount = value;
                    OnPropertyChanged("CommercialInvoiceTaxesOrMiscellaneousChargeAmount");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoicePurpose
        /// </summary>
        public int CommercialInvoicePurpose
        {
            get { return _commercialInvoicePurpose; }
            set
            {
                // This code is stored as a plain int with no range check. The same applies to
                // CommercialInvoiceTermsOfSale, ExportDetailB13AFilingOption and
                // CommercialInvoiceDetails.
                if (_commercialInvoicePurpose != value)
                {
                    _commercialInvoicePurpose = value;
                    OnPropertyChanged("CommercialInvoicePurpose");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceCustomerInvoiceNumber
        /// </summary>
        public string CommercialInvoiceCustomerInvoiceNumber
        {
            get { return _commercialInvoiceCustomerInvoiceNumber; }
            set
            {
                if (_commercialInvoiceCustomerInvoiceNumber != value)
                {
                    _commercialInvoiceCustomerInvoiceNumber = value;
                    OnPropertyChanged("CommercialInvoiceCustomerInvoiceNumber");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceTermsOfSale
        /// </summary>
        public int CommercialInvoiceTermsOfSale
        {
            get { return _commercialInvoiceTermsOfSale; }
            set
            {
                if (_commercialInvoiceTermsOfSale != value)
                {
                    _commercialInvoiceTermsOfSale = value;
                    OnPropertyChanged("CommercialInvoiceTermsOfSale");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for ExportDetailB13AFilingOption
        /// </summary>
        public int ExportDetailB13AFilingOption
        {
            get { return _exportDetailB13AFilingOption; }
            set
            {
                if (_exportDetailB13AFilingOption != value)
                {
                    _exportDetailB13AFilingOption = value;
                    OnPropertyChanged("ExportDetailB13AFilingOption");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for ExportDetailExportComplianceStatement
        /// </summary>
        public string ExportDetailExportComplianceStatement
        {
            get { return _exportDetailExportComplianceStatement; }
            set
            {
                if (_exportDetailExportComplianceStatement != value)
                {
                    _exportDetailExportComplianceStatement = value;
                    OnPropertyChanged("ExportDetailExportComplianceStatement");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for PartiestoTransactionAreRelated
        /// </summary>
        public bool PartiestoTransactionAreRelated
        {
            get { return _partiestoTransactionAreRelated; }
            set
            {
                // Only a real flip, false to true or true to false, raises the event.
                if (_partiestoTransactionAreRelated != value)
                {
                    _partiestoTransactionAreRelated = value;
                    OnPropertyChanged("PartiestoTransactionAreRelated");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoicePackingChargesAmount
        /// </summary>
        public double CommercialInvoicePackingChargesAmount
        {
            get { return _commercialInvoicePackingChargesAmount; }
            set
            {
                if (_commercialInvoicePackingChargesAmount != value)
                {
                    _commercialInvoicePackingChargesAmount = value;
                    OnPropertyChanged("CommercialInvoicePackingChargesAmount");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceDetails
        /// </summary>
        public int CommercialInvoiceDetails
        {
            get { return _commercialInvoiceDetails; }
            set
            {
                if (_commercialInvoiceDetails != value)
                {
                    _commercialInvoiceDetails = value;
                    OnPropertyChanged("CommercialInvoiceDetails");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceHandlingChargesAmount
        /// </summary>
        public double CommercialInvoiceHandlingChargesAmount
        {
            get { return _commercialInvoiceHandlingChargesAmount; }
            set
            {
                if (_commercialInvoiceHandlingChargesAmount != value)
                {
                    _commercialInvoiceHandlingChargesAmount = value;
                    OnPropertyChanged("CommercialInvoiceHandlingChargesAmount");
                }
            }
        }

        /// <summary>
        /// Gets or sets the value for CommercialInvoiceTotalChargesAmount
        /// </summary>
        public double CommercialInvoiceTotalChargesAmount
        {
            get { return _commercialInvoiceTotalChargesAmount; }
            set
            {
                // This total is stored independently. It is not computed from the freight, taxes,
                // packing, handling or insurance amounts, and setting those leaves it unchanged.
                // Only an assignment here raises "CommercialInvoiceTotalChargesAmount".
                if (_commercialInvoiceTotalChargesAmount != value)
                {
                    _commercialInvoiceTotalChargesAmount = value;
                    OnPropertyChanged("CommercialInvoiceTotalChargesAmount");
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
        private void OnPropertyChanged(string name)
        {
            // The flag is set before handlers run, so a handler that reads IsDirty sees true. It
            // is set even when nobody is subscribed. In this class it is only ever set to true,
            // and its setter is private, so after the first real change it stays true for the life
            // of the instance.
            IsDirty = true;
            // The delegate is copied to a local first. If the last subscriber detaches on another
            // thread between the null check and the call, the invocation still works on the copy
            // instead of hitting null.
            var handler = PropertyChanged;
            // Handlers run synchronously on the thread that called the setter. If a handler
            // throws, the exception leaves the setter after the new value is already stored and
            // IsDirty is already true.
            if (handler != null) handler(this, new PropertyChangedEventArgs(name));
        }
    }
}
