/*
 * Plain property-bag models that Newtonsoft.Json binds to and from the short keys of a tax-return
 * JSON payload. They have no methods, no shared state and no required call order: each class just
 * stores what the serializer writes into it. B2burReturn wraps an invoice list under "inv".
 * cdnur_data holds one note record whose "itms" list nests a cdnur_itcdetails under "itc" and a
 * cdnur_item_details under "itm_det" for each item. ReturnItem makes the same pairing with
 * ItcDetails and GstrItemDetails, while ImportGoodsItem and ImportServicesItem keep item amounts
 * and credit amounts flat in one object.
 */
using System.Web;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;
using System.Data.SqlClient;
namespace ELDABEX.API.GSTR2
{
    #region GSTR2 B2BUR
    /// <summary>
    /// Top-level envelope for the invoice list read from "inv". It also carries two error fields.
    /// On a reply without "inv", Invoices stays null, so a caller has to check for null before
    /// looping.
    /// </summary>
    public class B2burReturn
    {
        private List<GSTR2_B2burInv> _inv;
        [JsonProperty("inv")]
        public List<GSTR2_B2burInv> Invoices
        {
            get { return _inv; }
            set { _inv = value; }
        }

        private string _errormsg;
        /// <summary>
        /// No JsonProperty attribute is set, so Newtonsoft uses the property name itself as the key
        /// "error_msg". Renaming this property changes the JSON key and stops the field from
        /// binding.
        /// </summary>
        public string error_msg
        {
            get { return _errormsg; }
            set { _errormsg = value; }
        }

        private string _errorcd;
        /// <summary>
        /// Bound under its own name "error_cd" in the same way as error_msg. The value is kept
        /// exactly as received, with no check of code or format.
        /// </summary>
        public string error_cd
        {
            get { return _errorcd; }
            set { _errorcd = value; }
        }

    }


    /// <summary>
    /// Four amounts keyed "iamt", "camt", "samt" and "csamt". A double left unset stays 0.0, so
    /// after deserialization an absent amount can't be told apart from an explicit zero.
    /// </summary>
    public class GSTR2_ItcRvslRule
    {
        /// <summary>
        /// Igst amt
        /// </summary>
        private double _iamt;
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        /// <summary>
        /// Cgst amt
        /// </summary>
        private double _camt;
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _camt; }
            set { _camt = value; }
        }

        /// <summary>
        /// Sgst Amt
        /// </summary>
        private double _samt;
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _samt; }
            set { _samt = value; }
        }

        /// <summary>
        /// Cess Amt
        /// </summary>
        private double _csamt;
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    #endregion 

    #region GSTR2 CDNUR 
    /// <summary>
    /// One note record. Some properties have explicit short keys and others bind by their C# names
    /// (inv_typ, chksum, nt_num, error_msg, error_cd). The order of keys in the JSON does not
    /// matter when reading, because Newtonsoft matches by name.
    /// </summary>
    public class cdnur_data
    {
        private double _val;
        [JsonProperty("val")]
        public double Value
        {
            get { return _val; }
            set { _val = value; }
        }

        private string _invtyp;
        /// <summary>
        /// Has no attribute, so the key is the property name "inv_typ". The string is stored
        /// without any check against a fixed set of types.
        /// </summary>
        public string inv_typ
        {
            get { return _invtyp; }
            set { _invtyp = value; }
        }

        private string _flag;
        /// <summary>
        /// Free string with no validation, kept as sent under "flag".
        /// </summary>
        [JsonProperty("flag")]
        public string Flag
        {
            get { return _flag; }
            set { _flag = value; }
        }

        /// <summary>
        ///Check Sum of Supplier's GSTIN
        /// </summary>
        private string _chksum;
        /// <summary>
        /// Binds to "chksum" by its own name. The value is held as received and is neither computed
        /// nor verified here.
        /// </summary>
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }

        /// <summary>
        ///Receiver Taxpayer Identification Number
        /// </summary>
        private string _rtin;
        [JsonProperty("rtin")]
        public string RecipientTaxIdentity
        {
            get { return _rtin; }
            set { _rtin = value; }
        }

        private string _ntty;
        [JsonProperty("ntty")]
        public string NoteType
        {
            get { return _ntty; }
            set { _ntty = value; }
        }

        private string _ntnum;
        /// <summary>
        /// Binds by name to "nt_num". Its sibling NoteDate reaches the key "nt_dt" through an
        /// attribute instead, so both keys carry the underscore.
        /// </summary>
        public string nt_num
        {
            get { return _ntnum; }
            set { _ntnum = value; }
        }


        private string _ntdt;
        /// <summary>
        /// The date stays a string and is never parsed. Whatever format the payload uses passes
        /// through unchanged, and no invalid date is rejected.
        /// </summary>
        [JsonProperty("nt_dt")]
        public string NoteDate
        {
            get { return _ntdt; }
            set { _ntdt = value; }
        }

        private string _rsn;
        [JsonProperty("rsn")]
        public string Reason
        {
            get { return _rsn; }
            set { _rsn = value; }
        }

        private string _pgst;
        /// <summary>
        /// The JSON key "p_gst" differs completely from the property name. Code that builds JSON by
        /// hand must use the key, not "SupplierGstin".
        /// </summary>
        [JsonProperty("p_gst")]
        public string SupplierGstin
        {
            get { return _pgst; }
            set { _pgst = value; }
        }

        /// <summary>
        ///Invoice Number
        /// </summary>
        private string _inum;
        [JsonProperty("inum")]
        public string InvoiceNumber
        {
            get { return _inum; }
            set { _inum = value; }
        }

        /// <summary>
        ///Invoice date
        /// </summary>
        private string _idt;
        [JsonProperty("idt")]
        public string InvoiceDate
        {
            get { return _idt; }
            set { _idt = value; }
        }

        /// <summary>
        /// "itms" binds to the list of numbered items, as in the other notes' models. It stays null
        /// when the key is absent.
        /// </summary>
        private List<cdnur_items> _itms;
        [JsonProperty("itms")]
        public List<cdnur_items> Items
        {
            get { return _itms; }
            set { _itms = value; }
        }

        private string _errormsg;
        /// <summary>
        /// Same by-name binding as the envelope's error fields: the keys are "error_msg" and
        /// "error_cd". They sit next to the note data, so one record can carry both values and an
        /// error.
        /// </summary>
        public string error_msg
        {
            get { return _errormsg; }
            set { _errormsg = value; }
        }

        private string _errorcd;
        public string error_cd
        {
            get { return _errorcd; }
            set { _errorcd = value; }
        }
    }

    /// <summary>
    /// One numbered item of a note. It pairs credit amounts under "itc" with item amounts under
    /// "itm_det".
    /// </summary>
    public class cdnur_items
    {

        /// <summary>
        ///Serial Number of GST Item
        /// </summary>
        private int _num;
        /// <summary>
        /// The property is named Count but binds to "num", the item's serial number. If the key is
        /// missing, the value stays 0.
        /// </summary>
        [JsonProperty("num")]
        public int Count
        {
            get { return _num; }
            set { _num = value; }
        }

        private cdnur_itcdetails _itc;
        /// <summary>
        /// Null when "itc" is absent from the item, so callers must check before reading any tax
        /// amount from it.
        /// </summary>
        [JsonProperty("itc")]
        public cdnur_itcdetails ItcDetails
        {
            get { return _itc; }
            set { _itc = value; }
        }

        private cdnur_item_details _itmdet;
        [JsonProperty("itm_det")]
        public cdnur_item_details ItemDetails
        {
            get { return _itmdet; }
            set { _itmdet = value; }
        }

    }

    /// <summary>
    /// Has the same five keys as ItcDetails but is a separate type. A change to one class does not
    /// carry over to the other.
    /// </summary>
    public class cdnur_itcdetails
    {
        /// <summary>
        /// integrated tax amount
        /// </summary>
        private double _txi;
        [JsonProperty("tx_i")]
        public double IntegratedTax
        {
            get { return _txi; }
            set { _txi = value; }
        }

        /// <summary>
        /// central tax amount
        /// </summary>
        private double _txc;
        [JsonProperty("tx_c")]
        public double CentralTax
        {
            get { return _txc; }
            set { _txc = value; }
        }

        /// <summary>
        /// state tax amount 
        /// </summary>
        private double _txs;
        [JsonProperty("tx_s")]
        public double StateTax
        {
            get { return _txs; }
            set { _txs = value; }
        }

        /// <summary>
        /// tax amount on cess 
        /// </summary>
        private double _txcs;
        [JsonProperty("tx_cs")]
        public double CessTax
        {
            get { return _txcs; }
            set { _txcs = value; }
        }

        private string _elg;
        /// <summary>
        /// The eligibility value is a free string and is not checked against any fixed set of
        /// values.
        /// </summary>
        [JsonProperty("elg")]
        public string Eligibility
        {
            get { return _elg; }
            set { _elg = value; }
        }
    }

    /// <summary>
    /// Item amounts for a note line. The taxable value binds by the name "txval", and the other
    /// fields use attribute keys. Every numeric field defaults to 0.0 when absent.
    /// </summary>
    public class cdnur_item_details
    {
        /// <summary>
        /// Taxable value of the outward supply of taxpayer type other than registered person
        /// </summary>
        private double _txval;
        /// <summary>
        /// Has no attribute, so the JSON key is exactly "txval". Renaming the property breaks
        /// binding.
        /// </summary>
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }

        private double _camt;
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _camt; }
            set { _camt = value; }
        }

        private double _samt;
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _samt; }
            set { _samt = value; }
        }


        private double _csamt;
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        /// <summary>
        /// tax rates (in case of IGST)
        /// </summary>
        private double _rt;
        /// <summary>
        /// Stored as a double with no range check. No amount in this class is derived from the
        /// rate, so rate and amounts can disagree without any error.
        /// </summary>
        [JsonProperty("rt")]
        public double Rate
        {
            get { return _rt; }
            set { _rt = value; }
        }

        private double _iamt;
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

    }
    #endregion 

    /// <summary>
    /// A flat item that mixes item amounts ("rt", "txval", "iamt", "csamt") with credit amounts
    /// ("tx_i", "tx_cs") and an eligibility string. Unlike ReturnItem, it has no nested "itc"
    /// object and no central or state tax fields.
    /// </summary>
    public class ImportGoodsItem
    {

        /// <summary>
        /// Tax Rate
        /// </summary>
        private double _rt;
        [JsonProperty("rt")]
        public double Rate
        {
            get { return _rt; }
            set { _rt = value; }
        }

        /// <summary>
        /// Taxable Value  
        /// </summary>
        private double _txval;
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }

        /// <summary>
        /// Integrated tax amount 
        /// </summary>
        private double _iamt;
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        /// <summary>
        ///Cess amount  
        /// </summary>
        private double _csamt;
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        /// <summary>
        /// Eligibility to avail itc 
        /// </summary>
        private string _elg;
        [JsonProperty("elg")]
        public string Eligibility
        {
            get { return _elg; }
            set { _elg = value; }
        }

        private double _txi;
        [JsonProperty("tx_i")]
        public double IntegratedTax
        {
            get { return _txi; }
            set { _txi = value; }
        }

        /// <summary>
        /// tax amount on cess 
        /// </summary>
        private double _txcs;
        [JsonProperty("tx_cs")]
        public double CessTax
        {
            get { return _txcs; }
            set { _txcs = value; }
        }

        /// <summary>
        ///  Serial Number of the items
        /// </summary>
        private int _Num;
        /// <summary>
        /// Serial number bound from "num". It defaults to 0 when absent, and nothing enforces that
        /// numbers are unique within a list.
        /// </summary>
        [JsonProperty("num")]
        public int Number
        {
            get { return _Num; }
            set { _Num = value; }
        }
    }

    /// <summary>
    /// Has the same keys and types as ImportGoodsItem but is a distinct class. A payload fits
    /// either one, and edits to one class do not reach the other.
    /// </summary>
    public class ImportServicesItem
    {
        /// <summary>
        /// Tax Rate
        /// </summary>
        private double _rt;
        [JsonProperty("rt")]
        public double Rate
        {
            get { return _rt; }
            set { _rt = value; }
        }

        /// <summary>
        /// Taxable Value  
        /// </summary>
        private double _txval;
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }

        /// <summary>
        /// Integrated tax amount 
        /// </summary>
        private double _iamt;
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        /// <summary>
        ///Cess amount  
        /// </summary>
        private double _csamt;
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        /// <summary>
        /// Eligibility to avail itc 
        /// </summary>
        private string _elg;
        [JsonProperty("elg")]
        public string Eligibility
        {
            get { return _elg; }
            set { _elg = value; }
        }

        private double _txi;
        [JsonProperty("tx_i")]
        public double IntegratedTax
        {
            get { return _txi; }
            set { _txi = value; }
        }

        /// <summary>
        /// tax amount on cess 
        /// </summary>
        private double _txcs;
        [JsonProperty("tx_cs")]
        public double CessTax
        {
            get { return _txcs; }
            set { _txcs = value; }
        }

        /// <summary>
        ///  Serial Number of the items
        /// </summary>
        private int _Num;
        /// <summary>
        /// Serial number under "num", with the same defaults and lack of uniqueness checks as the
        /// goods item.
        /// </summary>
        [JsonProperty("num")]
        public int Number
        {
            get { return _Num; }
            set { _Num = value; }
        }
    }

    /// <summary>
    /// Item amounts with the same keys as cdnur_item_details, including by-name "txval". It is used
    /// as the "itm_det" part of ReturnItem.
    /// </summary>
    public class GstrItemDetails
    {

        /// <summary>
        /// Tax Rate
        /// </summary>
        private double _rt;
        [JsonProperty("rt")]
        public double Rate
        {
            get { return _rt; }
            set { _rt = value; }
        }

        /// <summary>
        /// Taxable Value  
        /// </summary>
        private double _txval;
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }

        /// <summary>
        /// Integrated tax amount 
        /// </summary>
        private double _iamt;
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        /// <summary>
        ///Central Tax Amount
        /// </summary>
        private double _camt;
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _camt; }
            set { _camt = value; }
        }

        /// <summary>
        /// State Tax Amount 
        /// </summary>
        private double _samt;
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _samt; }
            set { _samt = value; }
        }

        /// <summary>
        ///Cess amount  
        /// </summary>
        private double _csamt;
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }




    /// <summary>
    /// Credit amounts keyed "tx_i", "tx_c", "tx_s" and "tx_cs", plus "elg". Amounts missing from
    /// the payload read back as 0.0.
    /// </summary>
    public class ItcDetails
    {
        /// <summary>
        /// integrated tax amount
        /// </summary>
        private double _txi;
        [JsonProperty("tx_i")]
        public double IntegratedTax
        {
            get { return _txi; }
            set { _txi = value; }
        }

        /// <summary>
        /// central tax amount
        /// </summary>
        private double _txc;
        [JsonProperty("tx_c")]
        public double CentralTax
        {
            get { return _txc; }
            set { _txc = value; }
        }

        /// <summary>
        /// state tax amount 
        /// </summary>
        private double _txs;
        [JsonProperty("tx_s")]
        public double StateTax
        {
            get { return _txs; }
            set { _txs = value; }
        }

        /// <summary>
        /// tax amount on cess 
        /// </summary>
        private double _txcs;
        [JsonProperty("tx_cs")]
        public double CessTax
        {
            get { return _txcs; }
            set { _txcs = value; }
        }

        private string _elg;
        [JsonProperty("elg")]
        public string Eligibility
        {
            get { return _elg; }
            set { _elg = value; }
        }
    }

    /// <summary>
    /// Pairs a serial number with ItcDetails and GstrItemDetails, matching the layout of
    /// cdnur_items but built from the general types.
    /// </summary>
    public class ReturnItem
    {
        /// <summary>
        ///Serial Number of GST Item
        /// </summary>
        private int _num;
        /// <summary>
        /// Bound from "num". Nothing checks ordering or gaps between items in a list.
        /// </summary>
        [JsonProperty("num")]
        public int Number
        {
            get { return _num; }
            set { _num = value; }
        }

        private ItcDetails _itc;
        [JsonProperty("itc")]
        public ItcDetails ItcDetails
        {
            get { return _itc; }
            set { _itc = value; }
        }

        private GstrItemDetails _itmDet;
        /// <summary>
        /// Null when "itm_det" is missing, and ItcDetails above behaves the same way when "itc" is
        /// missing. Both need a null check before their amounts are read.
        /// </summary>
        [JsonProperty("itm_det")]
        public GstrItemDetails ItemDetails
        {
            get { return _itmDet; }
            set { _itmDet = value; }
        }

    }


}
