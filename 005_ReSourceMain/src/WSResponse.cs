/*
 * Builds the reply object for a shipping-rate web service. WSResponse holds status and error
 * fields plus a list of ResponseRate entries, and each rate holds its own commodity lines,
 * supplemental charges and deficit details. Constructors call Reset to fill in defaults and create
 * empty lists. ToString serializes the whole object graph to an XML string, ToXmlDocument parses
 * that string into a DOM, and ToXMLFile saves that DOM to disk.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;

using System.Xml;
using System.Xml.Serialization;
using System.IO;


namespace ReSourceMain
{
    public class WSResponse
    {

        public Int64 PkgId { get; set; }
        public decimal PackageIdNumber { get; set; }
        public string Action { get; set; }
        public bool IsOnlyGetRates { get; set; }

        public int RSErrorId { get; set; }
        public string RSErrorDescription { get; set; }
        public int StatusId { get; set; }
        public string StatusDescription { get; set; }

        public string TraceDescription { get; set; }


        public string ReferenceId { get; set; }
        
        public List<ResponseRate> RespRateList { get; set; }        //List of Response Rates

        public String CurrentStatus { get; set; }
        public String LoadId { get; set; }
        public String POReferenceNo { get; set; }
        public String ShipperNo { get; set; }
        public String LabelData { get; set; }

        public WSResponse()
        {
            // Calling Reset here means RespRateList starts as an empty list rather than null, so
            // callers can add rates straight away.
            Reset();
        }

        /// <summary>
        /// Only the fields assigned below change; PkgId, PackageIdNumber, Action, IsOnlyGetRates,
        /// CurrentStatus, POReferenceNo and ShipperNo keep their current values across a reset. The
        /// return value is 0.
        /// </summary>
        public int Reset()
        {

            StatusId = 0;
            StatusDescription = "";
            RSErrorId = 0;
            RSErrorDescription = "";
            TraceDescription = "";
            ReferenceId = "0";
            // A new list is assigned, so any caller still holding the old list keeps its contents.
            RespRateList = new List<ResponseRate>();
            RespRateList.Clear();


            LoadId = "0";

            LabelData = "";

            return 0;
        }

        public override string ToString()
        {

            // The runtime type is passed, so a derived class's public read/write properties are
            // serialized too, along with every nested rate, commodity, charge and deficit object.
            XmlSerializer xs = new XmlSerializer(this.GetType());

            StringWriter sw = new StringWriter();
            xs.Serialize(sw, this);

            return sw.ToString();
        }

        //Convert into an XML document (instead of just an XML string);
        public XmlDocument ToXmlDocument()
        {
            XmlDocument doc = new XmlDocument();
            // The XML is produced as text by ToString and then parsed again here, so any
            // serialization error surfaces before parsing.
            doc.LoadXml(this.ToString());
            return doc;
        }
        public string ToXMLFile(string Filename)
        {
            XmlDocument xdoc = this.ToXmlDocument();
            xdoc.Save(Filename);
            // The value returned is the process's working directory, not the saved file's path; a
            // relative Filename is resolved against that same directory.
            return Directory.GetCurrentDirectory();
        }
    }

    public class ResponseRate
    {
        public int Reference { get; set; }
        public string Name { get; set; }
        public string CarrierSCAC { get; set; }
        public double WeightActual { get; set; }
        public double WeightBilled { get; set; }
        public double WeightDeficit { get; set; }
        public double ChargesMin { get; set; }
        public double ChargesTotal { get; set; }
        public double ChargesDiscounted { get; set; }
        public List<ResponseCommodity> RespCommodityList { get; set; }
        public List<ResponseSupplementalChg> RespSuppList { get; set; }
        public ResponseDeficitDetails RespDeficit { get; set; }
        public int TransitDays { get; set; }
        public string TransitType { get; set; }

        public ResponseRate()
        {
            Reset();
        }

        /// <summary>
        /// Reference, Name and CarrierSCAC are left as they are, while RespDeficit is replaced with
        /// a fresh empty instance.
        /// </summary>
        public int Reset()
        {
            RespCommodityList = new List<ResponseCommodity>();
            RespCommodityList.Clear();
            RespSuppList = new List<ResponseSupplementalChg>();
            RespSuppList.Clear();
            RespDeficit = new ResponseDeficitDetails();
            WeightActual = 0;
            WeightBilled = 0;
            WeightDeficit = 0;
            ChargesMin = 0;
            ChargesTotal = 0;
            ChargesDiscounted = 0;
            TransitDays = 0;
            TransitType = "0";
            return 0;
        }
    }
    public class ResponseCommodity
    {
        public string Reference { get; set; }
        public double Rate { get; set; }
        public double Charge { get; set; }
        public double Discounted { get; set; }
        public string RatedWeight { get; set; }
        public string RatedClass { get; set; }

        public ResponseCommodity()
        {
        }

    }

    public class ResponseDeficitDetails
    {
        public string Reference { get; set; }
        public double Rate { get; set; }
        public double Charge { get; set; }
        public double Discounted { get; set; }

        public ResponseDeficitDetails()
        {
        }
    }
    public class ResponseSupplementalChg
    {
        public string Reference { get; set; }
        public double Rate { get; set; }
        public double Charge { get; set; }
        public double Discounted { get; set; }
        public ResponseSupplementalChg()
        {
        }
    }
}
