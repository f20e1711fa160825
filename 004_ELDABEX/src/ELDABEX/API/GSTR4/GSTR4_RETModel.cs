/*
 * Defines further return sections as data-only classes nested by lists. CdnurNote holds a list of
 * CdnurItem, each wrapping one CdnurItemDetail. AdvanceTaxSection and TaxPaidSection each hold a
 * list of their own item type, and GSTR4_SUMMARYSecSum holds a list of GSTR4_SUMMARYCptySum.
 * TaxOutwardSupply and GSTR4_SUMMARYIgst stand alone with no nested list. Every property is a
 * field-backed getter and setter with no logic, so amounts, totals and checks are neither computed
 * nor enforced here. Wire names come only from Newtonsoft JsonProperty, and the custom attributes
 * carry regexes, error codes, labels and null flags for other code to read.
 */
using ELDABEX.JSON.GSTR4;
using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR4
{
    // Credit/Debit notes(Unregistered)
    public class CdnurItemDetail
    {
        /// <summary>
        /// This rate pattern requires the decimal point: up to two digits, a dot, then up to three
        /// digits. So "18.0" and "12.345" match while "18" does not. TaxOutwardSupply uses a looser
        /// variant in which the dot is optional.
        /// </summary>
        private double _taxRate;
        [Output(OutputEnums.Flat)]
        [Validator(false, 1, 6, "^([0-9]{0,2}[.][0-9]{0,3})$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("rt")]
        [CpCsv("Rate")]
        [CpDesc("Rate")]
        [Nullable("Y")]
        [Number(true)]
        [Pattern("^([0-9]{0,2}[.][0-9]{0,3})$")]
        [CA(1001, "Enter valid Rate")]
        [JsonProperty("rt")]
        public double TaxRate
        {
            get { return _taxRate; }
            set { _taxRate = value; }
        }



        /// <summary>
        /// Taxable value is Nullable("N"), unlike the four tax amounts after it. None of the
        /// amounts in this class has a Validator or Pattern.
        /// </summary>
        private double _txval;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("txval")]
        [Nullable("N")]
        [Number(true)]
        [JsonPropertyAttribute("txval")]
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }


        /// <summary>
        /// As a double, a tax amount absent from the JSON reads as 0. Once the object is built,
        /// Nullable("Y") cannot be told apart from a real zero amount.
        /// </summary>
        private double _centralTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("camt")]
        [Nullable("Y")]
        [Number(true)]
        [JsonPropertyAttribute("camt")]
        public double CentralTaxAmount
        {
            get { return _centralTaxAmount; }
            set { _centralTaxAmount = value; }
        }


        private double _stateTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("samt")]
        [Nullable("Y")]
        [Number(true)]
        [JsonPropertyAttribute("samt")]
        public double StateTaxAmount
        {
            get { return _stateTaxAmount; }
            set { _stateTaxAmount = value; }
        }


        /// <summary>
        /// Integrated amount is held alongside camt and samt. The class stores all three plus cess
        /// and does not choose between them by supply type.
        /// </summary>
        private double _integratedTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("iamt")]
        [Nullable("Y")]
        [Number(true)]
        [JsonPropertyAttribute("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _integratedTaxAmount; }
            set { _integratedTaxAmount = value; }
        }


        private double _cessAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("csamt")]
        [Nullable("Y")]
        [Number(true)]
        [JsonPropertyAttribute("csamt")]
        public double CessAmount
        {
            get { return _cessAmount; }
            set { _cessAmount = value; }
        }
    }



    /// <summary>
    /// Pairs a line number with one detail object. ItemDetail is null until set, and no attribute
    /// constrains num, so numbering and uniqueness are not checked in this class.
    /// </summary>
    public class CdnurItem
    {
        private int _itemNumber;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("num")]
        [JsonProperty("num")]
        public int ItemNumber
        {
            get { return _itemNumber; }
            set { _itemNumber = value; }
        }


        private CdnurItemDetail _itemDetail;
        [Output(OutputEnums.Map)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("itm_det")]
        [JsonProperty("itm_det")]
        public CdnurItemDetail ItemDetail
        {
            get { return _itemDetail; }
            set { _itemDetail = value; }
        }


    }


    /// <summary>
    /// Unregistered counterpart of the registered note class, with the same note type, number,
    /// date, reason, p_gst and invoice regexes and CA codes. It is JSON-only, has no flag, cflag,
    /// updby or opd members, and carries the error pair on the note itself.
    /// </summary>
    public class CdnurNote
    {
        /// <summary>
        /// Checksum limited to lowercase letters and digits, 1 to 50 of them, or empty through the
        /// trailing ?. The regex sits only in Validator, with no separate Pattern attribute.
        /// </summary>
        private string _chksum;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 50, "^([a-z0-9]{1,50})?$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("chksum")]
        [CpCsv("Check sum")]
        [CpDesc("Check sum")]
        [Nullable("Y")]
        [Number(false)]
        [JsonProperty("chksum")]
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }


        /// <summary>
        /// Accepts exactly C, D or RNV, the same rule and CA 902 as the registered note type.
        /// </summary>
        private string _noteType;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 3, "^([CD]{1}|RNV)$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ntty")]
        [CpCsv("Note Type")]
        [CpDesc("Note Type")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^([CD]{1}|RNV)$")]
        [CA(902, "Enter valid Note type")]
        [JsonProperty("ntty")]
        public string NoteType
        {
            get { return _noteType; }
            set { _noteType = value; }
        }


        /// <summary>
        /// Anchored at the start like the registered note number: the first character must not be a
        /// digit, followed by up to 15 letters or digits. The 1 to 16 length bounds the rest.
        /// </summary>
        private string _noteNumber;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 16, "^[^0-9]{1}[a-zA-Z0-9]{0,15}", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("nt_num")]
        [CpCsv("Credit / Debit Note Number")]
        [CpDesc("Credit / Debit Note Number")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^[^0-9]{1}[a-zA-Z0-9]{0,15}")]
        [CA(902, "Enter valid Note Number. Should begin with alpha")]
        [JsonProperty("nt_num")]
        public string nt_num
        {
            get { return _noteNumber; }
            set { _noteNumber = value; }
        }


        /// <summary>
        /// Same dd/mm/yyyy regex as the invoice date below and the registered note dates. Every
        /// copy has to change together, since the attribute text is duplicated rather than shared.
        /// </summary>
        private string _noteDate;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 10, 10, "(((0[1-9]|[12]{1}[0-9]|[3]{1}[0-1]{1})\\/(0[13578]|1[02])\\/(((19|2[0-9])[0-9]{2})))|((0[1-9]|[12]{1}[0-9]|[3]{1}[0])\\/(0[469]|11)\\/((19|2[0-9])[0-9]{2}))|((0[1-9]|1[0-9]|2[0-8])\\/(02)\\/((19|2[0-9])[0-9]{2}))|(29\\/(02)\\/(((19|2[02468][048])|(2[13579][26])|(2[13579][048])|(2[02468][26])))))", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("nt_dt")]
        [CpCsv("Credit / Debit Note Date")]
        [CpDesc("Credit / Debit Note Date")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("(((0[1-9]|[12]{1}[0-9]|[3]{1}[0-1]{1})\\/(0[13578]|1[02])\\/(((19|2[0-9])[0-9]{2})))|((0[1-9]|[12]{1}[0-9]|[3]{1}[0])\\/(0[469]|11)\\/((19|2[0-9])[0-9]{2}))|((0[1-9]|1[0-9]|2[0-8])\\/(02)\\/((19|2[0-9])[0-9]{2}))|(29\\/(02)\\/(((19|2[02468][048])|(2[13579][26])|(2[13579][048])|(2[02468][26])))))")]
        [CA(903, "Credit / Debit Note Date should be between 01/07/2017 and 31/10/2020")]
        [JsonProperty("nt_dt")]
        public string NoteDate
        {
            get { return _noteDate; }
            set { _noteDate = value; }
        }


        /// <summary>
        /// One upper-case letter or the literal PRE-GST, which is 7 characters and fits inside the
        /// 1 to 8 Validator range.
        /// </summary>
        private string _reason;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 8, "^([A-Z]{1}|PRE-GST)$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("rsn")]
        [CpCsv("Reason")]
        [CpDesc("Reason")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^([A-Z]{1}|PRE-GST)$")]
        [CA(904, "Enter valid Reason")]
        [JsonProperty("rsn")]
        public string Reason
        {
            get { return _reason; }
            set { _reason = value; }
        }


        /// <summary>
        /// Named PlaceOfSupply but holding p_gst, labelled supplier GSTIN/UIN. The optional outer
        /// group lets an empty value pass, in line with Nullable("Y").
        /// </summary>
        private string _placeOfSupply;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Join(JoinEnums.InnerJoin)]
        [Validator(false, 15, 15, "^([0-9]{2}[a-zA-Z]{4}[a-zA-Z0-9]{1}[1-9A-Z]{1}[1-9A-C]{1}[a-zA-Z0-9]{1}[zZ]{1}[a-zA-Z0-9]{1})?$", false)]
        [MapN("p_gst")]
        [CpCsv("SUPPLIER GSTIN/UNIQUE IDENTITY NUMBER")]
        [CpDesc("SUPPLIER GSTIN/UNIQUE IDENTITY NUMBER")]
        [Nullable("Y")]
        [Number(false)]
        [Pattern("^([0-9]{2}[a-zA-Z]{4}[a-zA-Z0-9]{1}[1-9A-Z]{1}[1-9A-C]{1}[a-zA-Z0-9]{1}[zZ]{1}[a-zA-Z0-9]{1})?$")]
        [CA(909, "Enter valid Supplier GSTIN/UIN")]
        [JsonProperty("p_gst")]
        public string PlaceOfSupply
        {
            get { return _placeOfSupply; }
            set { _placeOfSupply = value; }
        }


        /// <summary>
        /// The first Json argument is true here, whereas the registered note's InvoiceNumber has
        /// false. The regex and CA 905 are the same.
        /// </summary>
        private string _invoiceNumber;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 16, "^[^0-9]{1}[a-zA-Z0-9]{0,15}", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("inum")]
        [CpCsv("Original Invoice Number")]
        [CpDesc("Original Invoice Number")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^[^0-9]{1}[a-zA-Z0-9]{0,15}")]
        [CA(905, "Enter valid Invoice Number. Should begin with alpha")]
        [JsonProperty("inum")]
        public string InvoiceNumber
        {
            get { return _invoiceNumber; }
            set { _invoiceNumber = value; }
        }


        /// <summary>
        /// CA 905 is shared with InvoiceNumber, so the code alone does not say which of the two
        /// failed; only the message does.
        /// </summary>
        private string _invoiceDate;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 10, 10, "(((0[1-9]|[12]{1}[0-9]|[3]{1}[0-1]{1})\\/(0[13578]|1[02])\\/(((19|2[0-9])[0-9]{2})))|((0[1-9]|[12]{1}[0-9]|[3]{1}[0])\\/(0[469]|11)\\/((19|2[0-9])[0-9]{2}))|((0[1-9]|1[0-9]|2[0-8])\\/(02)\\/((19|2[0-9])[0-9]{2}))|(29\\/(02)\\/(((19|2[02468][048])|(2[13579][26])|(2[13579][048])|(2[02468][26])))))", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("idt")]
        [CpCsv("Date of Invoice")]
        [CpDesc("Date of Invoice")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("(((0[1-9]|[12]{1}[0-9]|[3]{1}[0-1]{1})\\/(0[13578]|1[02])\\/(((19|2[0-9])[0-9]{2})))|((0[1-9]|[12]{1}[0-9]|[3]{1}[0])\\/(0[469]|11)\\/((19|2[0-9])[0-9]{2}))|((0[1-9]|1[0-9]|2[0-8])\\/(02)\\/((19|2[0-9])[0-9]{2}))|(29\\/(02)\\/(((19|2[02468][048])|(2[13579][26])|(2[13579][048])|(2[02468][26])))))")]
        [CA(905, "Invoice Date should be between 01/07/2017 and 31/10/2020")]
        [JsonProperty("idt")]
        public string InvoiceDate
        {
            get { return _invoiceDate; }
            set { _invoiceDate = value; }
        }


        /// <summary>
        /// JsonIgnore keeps it out of JSON in both directions, so it is 0 after deserializing
        /// unless set in code. It is Number(true), where the registered note's Value is
        /// Number(false).
        /// </summary>
        private double _value;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("val")]
        [Nullable("N")]
        [Number(true)]
        [JsonIgnore()]
        public double Value
        {
            get { return _value; }
            set { _value = value; }
        }


        /// <summary>
        /// Null until assigned. Unlike the registered item list it has no Validity, Nullable or
        /// CpCsv attributes.
        /// </summary>
        private List<CdnurItem> _items;
        [Output(OutputEnums.Map)]
        [Json(true, JsonEnums.Optional, true, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("itms")]
        [JsonProperty("itms")]
        public List<CdnurItem> Items
        {
            get { return _items; }
            set { _items = value; }
        }


        /// <summary>
        /// Both error fields are tagged Hidden(Response) and appear in JSON as error_msg and
        /// error_cd.
        /// </summary>
        private string _errorMsg;
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_msg")]
        public string error_msg
        {
            get { return _errorMsg; }
            set { _errorMsg = value; }
        }


        private string _errorCd;
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_cd")]
        public string error_cd
        {
            get { return _errorCd; }
            set { _errorCd = value; }
        }
    }
    /// <summary>
    /// One outward-supply row per rate, with turnover and central and state amounts. It has no
    /// integrated or cess amount and no item list.
    /// </summary>
    public class TaxOutwardSupply
    {
        private string _chksum;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 50, "^([a-z0-9]{1,50})?$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("chksum")]
        [CpCsv("Check sum")]
        [CpDesc("Check sum")]
        [Nullable("Y")]
        [Number(false)]
        [JsonProperty("chksum")]
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }


        /// <summary>
        /// Looser than the rate in CdnurItemDetail: both the integer digits and the
        /// dot-plus-fraction part are optional. So "18", "5.125" and ".5" all match, and so does an
        /// empty value.
        /// </summary>
        private double _taxRate;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 6, "^([0-9]{0,2}?([.][0-9]{0,3})?)$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("rt")]
        [CpCsv("Rate")]
        [CpDesc("Rate")]
        [Nullable("N")]
        [Number(true)]
        [Pattern("^([0-9]{0,2}?([.][0-9]{0,3})?)$")]
        [CA(1001, "Enter valid Rate")]
        [JsonProperty("rt")]
        public double TaxRate
        {
            get { return _taxRate; }
            set { _taxRate = value; }
        }


        /// <summary>
        /// Amount pattern shared by trnovr, camt and samt. The integer part is either one to 15
        /// digits starting with 1 to 9 or a single 0, and it may be followed by a short fraction
        /// part. So "1250.50" and "0.5" match, and the Validator caps the text at 16 characters.
        /// </summary>
        private double _turnover;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 16, "^(999999999999999.99|((([1-9]{1}([0-9]{0,14}))?|0{1})(.[0-9]{0,2})?))$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("trnovr")]
        [Nullable("Y")]
        [Number(true)]
        [Pattern("^(999999999999999.99|((([1-9]{1}([0-9]{0,14}))?|0{1})(.[0-9]{0,2})?))$")]
        [CA(1038, "Enter valid turnover amount")]
        [JsonProperty("trnovr")]
        public double trnovr
        {
            get { return _turnover; }
            set { _turnover = value; }
        }


        /// <summary>
        /// Each amount keeps its own CA code: 1038 for turnover, 1039 for central and 1040 for
        /// state. The code therefore shows which amount failed.
        /// </summary>
        private double _centralTaxAmount;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 16, "^(999999999999999.99|((([1-9]{1}([0-9]{0,14}))?|0{1})(.[0-9]{0,2})?))$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("camt")]
        [Nullable("Y")]
        [Number(true)]
        [Pattern("^(999999999999999.99|((([1-9]{1}([0-9]{0,14}))?|0{1})(.[0-9]{0,2})?))$")]
        [CA(1039, "Enter valid CGST Amount")]
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _centralTaxAmount; }
            set { _centralTaxAmount = value; }
        }


        private double _stateTaxAmount;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 16, "^(999999999999999.99|((([1-9]{1}([0-9]{0,14}))?|0{1})(.[0-9]{0,2})?))$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("samt")]
        [Nullable("Y")]
        [Number(true)]
        [Pattern("^(999999999999999.99|((([1-9]{1}([0-9]{0,14}))?|0{1})(.[0-9]{0,2})?))$")]
        [CA(1040, "Enter valid SGST Amount")]
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _stateTaxAmount; }
            set { _stateTaxAmount = value; }
        }

        /// <summary>
        /// Error text and code are tagged Hidden(Response) and appear in JSON as error_msg and
        /// error_cd.
        /// </summary>
        private string _errorMsg;
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_msg")]
        public string error_msg
        {
            get { return _errorMsg; }
            set { _errorMsg = value; }
        }




        private string _errorCd;
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_cd")]
        public string error_cd
        {
            get { return _errorCd; }
            set { _errorCd = value; }
        }
    }
    /// <summary>
    /// Same seven members and JSON names as TaxPaidItem, with no validation attributes at all. The
    /// two classes share no base type, so a change to one does not reach the other.
    /// </summary>
    public class AdvanceTaxItem
    {
        private int _itemNumber;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("num")]
        [JsonProperty("num")]
        public int ItemNumber
        {
            get { return _itemNumber; }
            set { _itemNumber = value; }
        }


        private double _taxRate;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("rt")]
        [JsonProperty("rt")]
        public double TaxRate
        {
            get { return _taxRate; }
            set { _taxRate = value; }
        }


        /// <summary>
        /// Advance amount is a plain stored double like rt and the tax amounts. No relation such as
        /// amount times rate is checked or computed here.
        /// </summary>
        private double _advanceAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("adamt")]
        [JsonProperty("adamt")]
        public double adamt
        {
            get { return _advanceAmount; }
            set { _advanceAmount = value; }
        }


        private double _integratedTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("iamt")]
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _integratedTaxAmount; }
            set { _integratedTaxAmount = value; }
        }


        private double _cessAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("csamt")]
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _cessAmount; }
            set { _cessAmount = value; }
        }


        private double _centralTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("camt")]
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _centralTaxAmount; }
            set { _centralTaxAmount = value; }
        }


        private double _stateTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("samt")]
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _stateTaxAmount; }
            set { _stateTaxAmount = value; }
        }
    }
    /// <summary>
    /// Groups advance items under one place of supply and supply type. TaxPaidSection has the same
    /// members and rules, again without a shared base class.
    /// </summary>
    public class AdvanceTaxSection
    {
        private string _chksum;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 50, "^([a-z0-9]{1,50})?$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("chksum")]
        [CpCsv("Check sum")]
        [CpDesc("Check sum")]
        [Nullable("Y")]
        [Number(false)]
        [JsonProperty("chksum")]
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }


        /// <summary>
        /// Pattern demands exactly two digits, such as "27", and the Validator length is fixed at
        /// 2. CA 1006 reports a failure.
        /// </summary>
        private string _placeOfSupply;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 2, 2, "", false)]
        [MapN("pos")]
        [CpCsv("Place of Supply")]
        [CpDesc("Place of Supply")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^([0-9]{2})$")]
        [CA(1006, "Enter valid Place of Supply")]
        [JsonProperty("pos")]
        public string PlaceOfSupply
        {
            get { return _placeOfSupply; }
            set { _placeOfSupply = value; }
        }


        /// <summary>
        /// Accepts only the upper-case words INTRA or INTER, so lower-case forms fail the pattern.
        /// </summary>
        private string _supplyType;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 2, "^(INTRA|INTER)$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("sply_ty")]
        [CpCsv("Supply Type")]
        [CpDesc("Supply Type")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^(INTRA|INTER)$")]
        [CA(950, "Enter valid Supply Type")]
        [JsonProperty("sply_ty")]
        public string sply_ty
        {
            get { return _supplyType; }
            set { _supplyType = value; }
        }


        /// <summary>
        /// Null until assigned. It is tagged Validity(ValidType.RP_) like the registered item list,
        /// and Nullable("N").
        /// </summary>
        private List<AdvanceTaxItem> _items;
        [Output(OutputEnums.Map)]
        [Json(true, JsonEnums.Optional, true, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("itms")]
        [CpCsv("Serial Number")]
        [CpDesc("Serial Number")]
        [Nullable("N")]
        [Number(false)]
        [Validity(ValidType.RP_)]
        [JsonProperty("itms")]
        public List<AdvanceTaxItem> Items
        {
            get { return _items; }
            set { _items = value; }
        }


        private string _errorMsg;
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_msg")]
        public string error_msg
        {
            get { return _errorMsg; }
            set { _errorMsg = value; }
        }




        private string _errorCd;
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_cd")]
        public string error_cd
        {
            get { return _errorCd; }
            set { _errorCd = value; }
        }
    }
    /// <summary>
    /// Carries the same num, rt, adamt and tax amounts as AdvanceTaxItem with no validation
    /// attributes. Any combination of values is kept as given.
    /// </summary>
    public class TaxPaidItem
    {
        private int _itemNumber;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("num")]
        [JsonProperty("num")]
        public int ItemNumber
        {
            get { return _itemNumber; }
            set { _itemNumber = value; }
        }


        private double _taxRate;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("rt")]
        [JsonProperty("rt")]
        public double TaxRate
        {
            get { return _taxRate; }
            set { _taxRate = value; }
        }


        /// <summary>
        /// Uses the same adamt name as AdvanceTaxItem. An amount left out of the JSON reads as 0
        /// after deserializing because the field is a double.
        /// </summary>
        private double _advanceAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("adamt")]
        [JsonProperty("adamt")]
        public double adamt
        {
            get { return _advanceAmount; }
            set { _advanceAmount = value; }
        }


        private double _integratedTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("iamt")]
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _integratedTaxAmount; }
            set { _integratedTaxAmount = value; }
        }


        private double _cessAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("csamt")]
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _cessAmount; }
            set { _cessAmount = value; }
        }


        private double _centralTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("camt")]
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _centralTaxAmount; }
            set { _centralTaxAmount = value; }
        }


        private double _stateTaxAmount;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("samt")]
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _stateTaxAmount; }
            set { _stateTaxAmount = value; }
        }
    }
    /// <summary>
    /// Same pos, sply_ty and item-list rules as AdvanceTaxSection. Neither class derives from the
    /// other, so the two must be kept in step by hand.
    /// </summary>
    public class TaxPaidSection
    {
        private string _chksum;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 50, "^([a-z0-9]{1,50})?$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("chksum")]
        [CpCsv("Check sum")]
        [CpDesc("Check sum")]
        [Nullable("Y")]
        [Number(false)]
        [JsonProperty("chksum")]
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }


        /// <summary>
        /// Exactly two digits with CA 1006, identical to the place of supply in AdvanceTaxSection.
        /// </summary>
        private string _placeOfSupply;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 2, 2, "", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("pos")]
        [CpCsv("Place of Supply")]
        [CpDesc("Place of Supply")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^([0-9]{2})$")]
        [CA(1006, "Enter valid Place of Supply")]
        [JsonProperty("pos")]
        public string PlaceOfSupply
        {
            get { return _placeOfSupply; }
            set { _placeOfSupply = value; }
        }


        /// <summary>
        /// Same INTRA or INTER rule and CA 950 as the advance section's supply type.
        /// </summary>
        private string _supplyType;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 2, "^(INTRA|INTER)$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("sply_ty")]
        [CpCsv("Supply Type")]
        [CpDesc("Supply Type")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^(INTRA|INTER)$")]
        [CA(950, "Enter valid Supply Type")]
        [JsonProperty("sply_ty")]
        public string sply_ty
        {
            get { return _supplyType; }
            set { _supplyType = value; }
        }


        /// <summary>
        /// Null until assigned. It has the same RP_ validity tag and Nullable("N") as the advance
        /// item list.
        /// </summary>
        private List<TaxPaidItem> _items;
        [Output(OutputEnums.Map)]
        [Json(true, JsonEnums.Optional, true, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("itms")]
        [CpCsv("Serial Number")]
        [CpDesc("Serial Number")]
        [Nullable("N")]
        [Number(false)]
        [Validity(ValidType.RP_)]
        [JsonProperty("itms")]
        public List<TaxPaidItem> Items
        {
            get { return _items; }
            set { _items = value; }
        }


        /// <summary>
        /// Error pair tagged Hidden(Response), written to JSON as error_msg and error_cd.
        /// </summary>
        private string _errorMsg;
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_msg")]
        public string error_msg
        {
            get { return _errorMsg; }
            set { _errorMsg = value; }
        }


        private string _errorCd;
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_cd")]
        public string error_cd
        {
            get { return _errorCd; }
            set { _errorCd = value; }
        }
    }
    /// <summary>
    /// Per-counterparty totals inside a section summary. The counts and totals are stored values,
    /// not computed from any note or item list in this file, and only ctin and chksum carry
    /// validation.
    /// </summary>
    public class GSTR4_SUMMARYCptySum
    {
        private string _gstin;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 15, 15, "^([0-9]{2}[a-zA-Z]{4}[a-zA-Z0-9]{1}[1-9A-Z]{1}[1-9A-C]{1}[a-zA-Z0-9]{1}[zZ]{1}[a-zA-Z0-9]{1})$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ctin")]
        [CpCsv("Counter party GSTIN")]
        [CpDesc("Counter party GSTIN")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^([0-9]{2}[a-zA-Z]{4}[a-zA-Z0-9]{1}[1-9A-Z]{1}[1-9A-C]{1}[a-zA-Z0-9]{1}[zZ]{1}[a-zA-Z0-9]{1})$")]
        [CA(923, "Enter valid counter party GSTIN")]
        [JsonProperty("ctin")]
        public string Gstin
        {
            get { return _gstin; }
            set { _gstin = value; }
        }


        /// <summary>
        /// Nullable("N"), and the first Json argument is true here. It uses the same
        /// lowercase-alphanumeric regex as the other checksums.
        /// </summary>
        private string _chksum;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 50, "^([a-z0-9]{1,50})?$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("chksum")]
        [CpCsv("Section wise check sum")]
        [CpDesc("Section wise check sum")]
        [Nullable("N")]
        [Number(false)]
        [JsonProperty("chksum")]
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }


        /// <summary>
        /// Record count as an int. ttl_tax sits alongside ttl_igst, ttl_cgst, ttl_sgst and
        /// ttl_cess, and no code here ties it to their sum.
        /// </summary>
        private int _totalRecords;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_rec")]
        [JsonProperty("ttl_rec")]
        public int ttl_rec
        {
            get { return _totalRecords; }
            set { _totalRecords = value; }
        }


        private double _totalValue;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_val")]
        [JsonProperty("ttl_val")]
        public double ttl_val
        {
            get { return _totalValue; }
            set { _totalValue = value; }
        }


        private double _totalIgst;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_igst")]
        [JsonProperty("ttl_igst")]
        public double ttl_igst
        {
            get { return _totalIgst; }
            set { _totalIgst = value; }
        }


        private double _totalCgst;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_cgst")]
        [JsonProperty("ttl_cgst")]
        public double ttl_cgst
        {
            get { return _totalCgst; }
            set { _totalCgst = value; }
        }


        private double _totalSgst;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_sgst")]
        [JsonProperty("ttl_sgst")]
        public double ttl_sgst
        {
            get { return _totalSgst; }
            set { _totalSgst = value; }
        }


        private double _totalCess;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_cess")]
        [JsonProperty("ttl_cess")]
        public double ttl_cess
        {
            get { return _totalCess; }
            set { _totalCess = value; }
        }

        private double _totalTax;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_tax")]
        [JsonProperty("ttl_tax")]
        public double ttl_tax
        {
            get { return _totalTax; }
            set { _totalTax = value; }
        }
    }
    /// <summary>
    /// Holds one section's totals, named by sec_nm, with per-counterparty breakdowns in cpty_sum.
    /// </summary>
    public class GSTR4_SUMMARYSecSum
    {
        /// <summary>
        /// Section name must be one of seven upper-case codes: CDNR, IMPGSEZ, EXEMP, CDNUR, AT,
        /// TXPD or TXOS. CA 945 reports any other value.
        /// </summary>
        private string _sectionName;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 5, 8, "^(CDNR|IMPGSEZ|EXEMP|CDNUR|AT|TXPD|TXOS)$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("sec_nm")]
        [CpCsv("Total Number of Invoices")]
        [CpDesc("Total Number of Invoices")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^(CDNR|IMPGSEZ|EXEMP|CDNUR|AT|TXPD|TXOS)$")]
        [CA(945, "Enter valid Section Name")]
        [JsonProperty("sec_nm")]
        public string sec_nm
        {
            get { return _sectionName; }
            set { _sectionName = value; }
        }


        private string _chksum;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 50, "^([a-z0-9]{1,50})?$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("chksum")]
        [CpCsv("Total Number of Invoices")]
        [CpDesc("Total Number of Invoices")]
        [Nullable("Y")]
        [Number(false)]
        [JsonProperty("chksum")]
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }


        /// <summary>
        /// The numeric Output arguments rise by 26 per field, from 26 here up to 182 on ttl_tax.
        /// ttl_rec and ttl_val carry "I" and the five tax totals carry "F". This is the only Json
        /// attribute in the file whose fourth argument is true.
        /// </summary>
        private int _totalRecords;
        [Output(OutputEnums.Flat, 26, 26, "I")]
        [Json(true, JsonEnums.Optional, false, true)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_rec")]
        [CpCsv("Total Number of Invoices")]
        [CpDesc("Total Number of Invoices")]
        [Nullable("N")]
        [Number(false)]
        [JsonProperty("ttl_rec")]
        public int ttl_rec
        {
            get { return _totalRecords; }
            set { _totalRecords = value; }
        }


        private double _totalValue;
        [Output(OutputEnums.Flat, 52, 52, "I")]
        [Json(true, JsonEnums.Optional, false, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_val")]
        [CpCsv("Total Invoice Value")]
        [CpDesc("Total Invoice Value")]
        [Nullable("N")]
        [Number(true)]
        [JsonProperty("ttl_val")]
        public double ttl_val
        {
            get { return _totalValue; }
            set { _totalValue = value; }
        }


        /// <summary>
        /// The per-tax totals are Nullable("Y") with a false first Json argument, while ttl_val and
        /// ttl_tax are true. As doubles, they read 0 when absent.
        /// </summary>
        private double _totalIgst;
        [Output(OutputEnums.Flat, 78, 78, "F")]
        [Json(false, JsonEnums.Optional, false, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_igst")]
        [CpCsv("Total IGST")]
        [CpDesc("Total IGST")]
        [Nullable("Y")]
        [Number(true)]
        [JsonProperty("ttl_igst")]
        public double ttl_igst
        {
            get { return _totalIgst; }
            set { _totalIgst = value; }
        }


        private double _totalCgst;
        [Output(OutputEnums.Flat, 104, 104, "F")]
        [Json(false, JsonEnums.Optional, false, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_cgst")]
        [CpCsv("Total CGST")]
        [CpDesc("Total CGST")]
        [Nullable("Y")]
        [Number(true)]
        [JsonProperty("ttl_cgst")]
        public double ttl_cgst
        {
            get { return _totalCgst; }
            set { _totalCgst = value; }
        }


        private double _totalSgst;
        [Output(OutputEnums.Flat, 130, 130, "F")]
        [Json(false, JsonEnums.Optional, false, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_sgst")]
        [CpCsv("Total SGST")]
        [CpDesc("Total SGST")]
        [Nullable("Y")]
        [Number(true)]
        [JsonProperty("ttl_sgst")]
        public double ttl_sgst
        {
            get { return _totalSgst; }
            set { _totalSgst = value; }
        }


        private double _totalCess;
        [Output(OutputEnums.Flat, 156, 156, "F")]
        [Json(false, JsonEnums.Optional, false, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_cess")]
        [CpCsv("Total Cess")]
        [CpDesc("Total Cess")]
        [Nullable("Y")]
        [Number(true)]
        [JsonProperty("ttl_cess")]
        public double ttl_cess
        {
            get { return _totalCess; }
            set { _totalCess = value; }
        }


        /// <summary>
        /// Shares the "Total Cess" CpCsv and CpDesc text with ttl_cess. MapN and JsonProperty
        /// ttl_tax are what tell it apart.
        /// </summary>
        private double _totalTax;
        [Output(OutputEnums.Flat, 182, 182, "F")]
        [Json(true, JsonEnums.Optional, false, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ttl_tax")]
        [CpCsv("Total Cess")]
        [CpDesc("Total Cess")]
        [Nullable("Y")]
        [Number(true)]
        [JsonProperty("ttl_tax")]
        public double ttl_tax
        {
            get { return _totalTax; }
            set { _totalTax = value; }
        }


        /// <summary>
        /// Counterparty breakdown, null until set. Each entry repeats the per-tax totals for one
        /// ctin, and nothing here reconciles them with the section totals.
        /// </summary>
        private List<GSTR4_SUMMARYCptySum> _counterpartySummaries;
        [Output(OutputEnums.Map)]
        [Json(true, JsonEnums.Optional, true, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("cpty_sum")]
        [Nullable("N")]
        [Number(false)]
        [JsonProperty("cpty_sum")]
        public List<GSTR4_SUMMARYCptySum> cpty_sum
        {
            get { return _counterpartySummaries; }
            set { _counterpartySummaries = value; }
        }
    }
    /// <summary>
    /// Six plain amounts with no validation attributes. tot is stored like the rest, so the class
    /// does not add tx, intr, pen, fee and oth into it.
    /// </summary>
    public class GSTR4_SUMMARYIgst
    {
        private double _tax;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("tx")]
        [JsonProperty("tx")]
        public double Tax
        {
            get { return _tax; }
            set { _tax = value; }
        }


        private double _interest;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("intr")]
        [JsonProperty("intr")]
        public double Interest
        {
            get { return _interest; }
            set { _interest = value; }
        }

        private double _penalty;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("pen")]
        [JsonProperty("pen")]
        public double Penalty
        {
            get { return _penalty; }
            set { _penalty = value; }
        }


        private double _fee;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("fee")]
        [JsonProperty("fee")]
        public double Fee
        {
            get { return _fee; }
            set { _fee = value; }
        }


        private double _other;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("oth")]
        [JsonProperty("oth")]
        public double Other
        {
            get { return _other; }
            set { _other = value; }
        }

        /// <summary>
        /// Stored as given, since there is no computed getter. For example, tx 100, intr 5 and fee
        /// 0 leave tot at whatever was assigned, or 0 if nothing was.
        /// </summary>
        private double _total;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("tot")]
        [JsonProperty("tot")]
        public double Total
        {
            get { return _total; }
            set { _total = value; }
        }
    }
}
