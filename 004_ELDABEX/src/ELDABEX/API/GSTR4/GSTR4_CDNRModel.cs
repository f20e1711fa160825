/*
 * Holds registered credit/debit note records as plain data. A CdnrSupplier carries one
 * counterparty GSTIN, an optional filing-status flag and a list of CdnrNote. Each CdnrNote carries
 * a note header plus a list of GSTR4_CDNRItm lines. Every property is a private field with a bare
 * getter and setter, so nothing is checked or computed on assignment; all rules travel as
 * attributes for other code to read. JsonProperty and XmlElement fix the wire names, which MapN
 * repeats, while Validator, Pattern, CA and Nullable carry each field's regex, error code, message
 * and null flag. Fields marked XmlIgnore are left out of XmlSerializer output.
 */
using System;
using System.Collections.Generic;
using System.Xml.Schema;
using System.Xml.Serialization;
using Newtonsoft.Json;
using ELDABEX.JSON.GSTR4;

namespace ELDABEX.API.GSTR4
{
    // Credit/Debit notes(Registered)
    public class CdnrNote
    {
        /// <summary>
        /// Status marker kept out of XML but written to JSON as "flag". Hidden tags it with
        /// FIELD_STATUS, the same tag cflag carries further down.
        /// </summary>
        private string _flag;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [Hidden(HiddenEnums.FIELD_STATUS)]
        [JsonProperty("flag")]
        public string Flag
        {
            get { return _flag; }
            set { _flag = value; }
        }


        /// <summary>
        /// Checksum kept out of XML but written to JSON as "chksum". Unlike the other note fields
        /// it has no Validator or Pattern in this class, so its content is not constrained here.
        /// </summary>
        private string _chksum;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [Output(OutputEnums.Flat)]
        [JsonProperty("chksum")]
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }


        /// <summary>
        /// Note type accepts exactly "C", "D" or "RNV". The Validator length range of 1 to 3 sits
        /// alongside a pattern that also admits the one-letter forms, so keep both in step when
        /// changing either.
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
        [XmlElement("ntty", Form = XmlSchemaForm.Unqualified)]
        public string NoteType
        {
            get { return _noteType; }
            set { _noteType = value; }
        }


        /// <summary>
        /// The pattern anchors only the start: one non-digit first character, then up to 15 letters
        /// or digits. So "CN001" matches and "1CN" fails. With no end anchor, the Validator length
        /// of 1 to 16 is what bounds the whole string. The same pair of rules appears on
        /// InvoiceNumber and in CdnurNote, so edit them together.
        /// </summary>
        private string _noteNumber;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 16, "^[^0-9]{1}[a-zA-Z0-9]{0,15}", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("nt_num")]
        [CpCsv("Note Number")]
        [CpDesc("Note Number")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^[^0-9]{1}[a-zA-Z0-9]{0,15}")]
        [CA(902, "Enter valid Note Number. Should begin with alpha")]
        [JsonProperty("nt_num")]
        [XmlElement("nt_num", Form = XmlSchemaForm.Unqualified)]
        public string nt_num
        {
            get { return _noteNumber; }
            set { _noteNumber = value; }
        }


        /// <summary>
        /// Validator and Pattern hold the same dd/mm/yyyy regex with slashes. Day 31 is allowed
        /// only for months 01, 03, 05, 07, 08, 10 and 12; day 30 is the highest for 04, 06, 09 and
        /// 11; day 28 is the highest for 02 outside a separate 29/02 branch. The general branches
        /// take years 1900 to 2999, and the fixed 10-character Validator length matches that
        /// layout.
        /// </summary>
        private string _noteDate;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 10, 10, "(((0[1-9]|[12]{1}[0-9]|[3]{1}[0-1]{1})\\/(0[13578]|1[02])\\/(((19|2[0-9])[0-9]{2})))|((0[1-9]|[12]{1}[0-9]|[3]{1}[0])\\/(0[469]|11)\\/((19|2[0-9])[0-9]{2}))|((0[1-9]|1[0-9]|2[0-8])\\/(02)\\/((19|2[0-9])[0-9]{2}))|(29\\/(02)\\/(((19|2[02468][048])|(2[13579][26])|(2[13579][048])|(2[02468][26])))))", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("nt_dt")]
        [CpCsv("Note Date")]
        [CpDesc("Note Date")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("(((0[1-9]|[12]{1}[0-9]|[3]{1}[0-1]{1})\\/(0[13578]|1[02])\\/(((19|2[0-9])[0-9]{2})))|((0[1-9]|[12]{1}[0-9]|[3]{1}[0])\\/(0[469]|11)\\/((19|2[0-9])[0-9]{2}))|((0[1-9]|1[0-9]|2[0-8])\\/(02)\\/((19|2[0-9])[0-9]{2}))|(29\\/(02)\\/(((19|2[02468][048])|(2[13579][26])|(2[13579][048])|(2[02468][26])))))")]
        [CA(903, "Note Date should be between 01/07/2017 and 31/10/2020")]
        [JsonProperty("nt_dt")]
        [XmlElement("nt_dt", Form = XmlSchemaForm.Unqualified)]
        public string NoteDate
        {
            get { return _noteDate; }
            set { _noteDate = value; }
        }


        /// <summary>
        /// Same start-anchored rule as nt_num, but the first argument of its Json attribute is
        /// false where the note number's is true. Its CA code 905 is also used by InvoiceDate, so
        /// only the message tells the two failures apart.
        /// </summary>
        private string _invoiceNumber;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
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
        [XmlElement("inum", Form = XmlSchemaForm.Unqualified)]
        public string InvoiceNumber
        {
            get { return _invoiceNumber; }
            set { _invoiceNumber = value; }
        }


        /// <summary>
        /// Reason accepts one upper-case letter or the literal "PRE-GST". The Validator length
        /// range is 1 to 8, so a change to either rule must be checked against the other.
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
        [XmlElement("rsn", Form = XmlSchemaForm.Unqualified)]
        public string Reason
        {
            get { return _reason; }
            set { _reason = value; }
        }


        /// <summary>
        /// Despite the property name, this carries the p_gst value, labelled supplier GSTIN/UIN.
        /// The whole pattern is wrapped in an optional group, so an empty value passes, in line
        /// with Nullable("Y"). The ctin rule in CdnrSupplier drops that ? and is Nullable("N").
        /// </summary>
        private string _placeOfSupply;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 15, 15, "^([0-9]{2}[a-zA-Z]{4}[a-zA-Z0-9]{1}[1-9A-Z]{1}[1-9A-C]{1}[0-9a-zA-Z]{1}[zZ]{1}[0-9a-zA-Z]{1})?$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("p_gst")]
        [CpCsv("Supplier GSTIN/Unique Identity Number")]
        [CpDesc("Supplier GSTIN/Unique Identity Number")]
        [Nullable("Y")]
        [Number(false)]
        [Pattern("^([0-9]{2}[a-zA-Z]{4}[a-zA-Z0-9]{1}[1-9A-Z]{1}[1-9A-C]{1}[0-9a-zA-Z]{1}[zZ]{1}[0-9a-zA-Z]{1})?$")]
        [CA(909, "Enter valid Supplier GSTIN/UID")]
        [JsonProperty("p_gst")]
        [XmlElement("p_gst", Form = XmlSchemaForm.Unqualified)]
        public string PlaceOfSupply
        {
            get { return _placeOfSupply; }
            set { _placeOfSupply = value; }
        }


        /// <summary>
        /// Uses the same date regex as NoteDate. Because the attribute text is repeated rather than
        /// shared, a change to one date rule has to be copied to NoteDate, OriginalPeriod and the
        /// matching fields in CdnurNote.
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
        [XmlElement("idt", Form = XmlSchemaForm.Unqualified)]
        public string InvoiceDate
        {
            get { return _invoiceDate; }
            set { _invoiceDate = value; }
        }


        /// <summary>
        /// Has no regex. Its rules sit in Validity(ValidType.REG_) and the Mandatory Output
        /// settings, and XmlIgnore limits it to JSON as "updby".
        /// </summary>
        private string _updatedBy;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [Output(OutputEnums.Mandatory, 52, 52, "M")]
        [Join(JoinEnums.InnerJoin)]
        [MapN("updby")]
        [CpCsv("Updated By")]
        [CpDesc("Updated By Flag", Absorb = "No")]
        [Nullable("N")]
        [Number(false)]
        [Validity(ValidType.REG_)]
        [JsonProperty("updby")]
        public string UpdatedBy
        {
            get { return _updatedBy; }
            set { _updatedBy = value; }
        }


        /// <summary>
        /// Checked with the same full dd/mm/yyyy regex as the note and invoice dates. Nullable("Y")
        /// lets it be absent, and unlike those fields it has no Json attribute.
        /// </summary>
        private string _originalPeriod;
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [Validator(false, 10, 10, "(((0[1-9]|[12]{1}[0-9]|[3]{1}[0-1]{1})\\/(0[13578]|1[02])\\/(((19|2[0-9])[0-9]{2})))|((0[1-9]|[12]{1}[0-9]|[3]{1}[0])\\/(0[469]|11)\\/((19|2[0-9])[0-9]{2}))|((0[1-9]|1[0-9]|2[0-8])\\/(02)\\/((19|2[0-9])[0-9]{2}))|(29\\/(02)\\/(((19|2[02468][048])|(2[13579][26])|(2[13579][048])|(2[02468][26])))))", false)]
        [MapN("opd")]
        [CpCsv("Original Period")]
        [CpDesc("Original Period")]
        [Nullable("Y")]
        [Number(false)]
        [Pattern("(((0[1-9]|[12]{1}[0-9]|[3]{1}[0-1]{1})\\/(0[13578]|1[02])\\/(((19|2[0-9])[0-9]{2})))|((0[1-9]|[12]{1}[0-9]|[3]{1}[0])\\/(0[469]|11)\\/((19|2[0-9])[0-9]{2}))|((0[1-9]|1[0-9]|2[0-8])\\/(02)\\/((19|2[0-9])[0-9]{2}))|(29\\/(02)\\/(((19|2[02468][048])|(2[13579][26])|(2[13579][048])|(2[02468][26])))))")]
        [CA(906, "Original Document Month/Year should be between 07/2017 and 10/2020")]
        [JsonProperty("opd")]
        [XmlElement("opd", Form = XmlSchemaForm.Unqualified)]
        public string OriginalPeriod
        {
            get { return _originalPeriod; }
            set { _originalPeriod = value; }
        }


        /// <summary>
        /// Has no JsonProperty, so Newtonsoft writes it under its own property name "cflag".
        /// XmlIgnore drops it from XML.
        /// </summary>
        private string _cflag;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [Hidden(HiddenEnums.FIELD_STATUS)]
        public string cflag
        {
            get { return _cflag; }
            set { _cflag = value; }
        }


        /// <summary>
        /// Both XmlIgnore and JsonIgnore apply, so the value never passes through either serializer
        /// and stays 0 after deserializing unless code sets it. MapN("val") still names it for the
        /// attribute-driven mapping.
        /// </summary>
        private double _value;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [Output(OutputEnums.Flat)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("val")]
        [Nullable("N")]
        [Number(false)]
        [JsonIgnore()]
        public double Value
        {
            get { return _value; }
            set { _value = value; }
        }


        /// <summary>
        /// Has no initializer, so Items stays null until assigned or filled by a serializer. Code
        /// that walks the notes must handle a null list as well as an empty one.
        /// </summary>
        private List<GSTR4_CDNRItm> _items;
        [Output(OutputEnums.Map)]
        [Json(true, JsonEnums.Optional, true, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("itms")]
        [CpCsv("Item Sl. No.")]
        [CpDesc("Item Sl. No.")]
        [Nullable("N")]
        [Number(false)]
        [Validity(ValidType.RP_)]
        [JsonProperty("itms")]
        [XmlElement("itms", Form = XmlSchemaForm.Unqualified)]
        public List<GSTR4_CDNRItm> Items
        {
            get { return _items; }
            set { _items = value; }
        }
    }




    /// <summary>
    /// One registered counterparty per instance, with its notes nested in Notes. The error_msg and
    /// error_cd pair is tagged Hidden(Response) and left out of XML.
    /// </summary>
    public class CdnrSupplier
    {
        /// <summary>
        /// Same GSTIN character rules as p_gst in CdnrNote, but without the optional group. So the
        /// counterparty GSTIN must match and an empty value fails.
        /// </summary>
        private string _gstin;
        [Output(OutputEnums.Flat)]
        [Json(true, JsonEnums.Optional, false, false)]
        [Validator(false, 15, 15, "^([0-9]{2}[a-zA-Z]{4}[a-zA-Z0-9]{1}[1-9A-Z]{1}[1-9A-C]{1}[0-9a-zA-Z]{1}[zZ]{1}[0-9a-zA-Z]{1})$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("ctin")]
        [CpCsv("Counter party GSTIN")]
        [CpDesc("Counter party GSTIN")]
        [Nullable("N")]
        [Number(false)]
        [Pattern("^([0-9]{2}[a-zA-Z]{4}[a-zA-Z0-9]{1}[1-9A-Z]{1}[1-9A-C]{1}[0-9a-zA-Z]{1}[zZ]{1}[0-9a-zA-Z]{1})$")]
        [CA(923, "Enter valid counter party GSTIN")]
        [JsonProperty("ctin")]
        [XmlElement("ctin", Form = XmlSchemaForm.Unqualified)]
        public string Gstin
        {
            get { return _gstin; }
            set { _gstin = value; }
        }


        /// <summary>
        /// Accepts one of y, Y, n or N, or nothing at all because of the trailing ?. Case is not
        /// normalised here, so code comparing the value must allow both cases.
        /// </summary>
        private string _filingStatus;
        [Output(OutputEnums.Flat)]
        [Json(false, JsonEnums.Optional, false, false)]
        [Validator(false, 1, 1, "^[yYnN]?$", false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("cfs")]
        [CpCsv("CFS")]
        [CpDesc("CFS")]
        [Nullable("Y")]
        [Number(false)]
        [Pattern("^[yYnN]?$")]
        [CA(925, "CFS should be Y or N")]
        [JsonProperty("cfs")]
        [XmlElement("cfs", Form = XmlSchemaForm.Unqualified)]
        public string FilingStatus
        {
            get { return _filingStatus; }
            set { _filingStatus = value; }
        }


        /// <summary>
        /// Null until assigned. Validity(ValidType.REG_) here matches the tag on UpdatedBy, while
        /// the item list on CdnrNote uses RP_.
        /// </summary>
        private List<CdnrNote> _notes;
        [Output(OutputEnums.Map)]
        [Json(true, JsonEnums.Optional, true, false)]
        [Join(JoinEnums.InnerJoin)]
        [MapN("nt")]
        [CpCsv("Serial Number")]
        [CpDesc("Serial Number")]
        [Nullable("N")]
        [Number(false)]
        [Validity(ValidType.REG_)]
        [JsonProperty("nt")]
        [XmlElement("nt", Form = XmlSchemaForm.Unqualified)]
        public List<CdnrNote> Notes
        {
            get { return _notes; }
            set { _notes = value; }
        }



        /// <summary>
        /// Error text and code are written to JSON as error_msg and error_cd but kept out of XML.
        /// </summary>
        private string _errorMsg;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_msg")]
        public string error_msg
        {
            get { return _errorMsg; }
            set { _errorMsg = value; }
        }




        private string _errorCd;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [Hidden(HiddenEnums.Response)]
        [JsonProperty("error_cd")]
        public string error_cd
        {
            get { return _errorCd; }
            set { _errorCd = value; }
        }
    }
}
