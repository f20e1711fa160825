/*
 * Newtonsoft.Json data shapes for credit and debit notes: a CreditDebitNoteGroup holds one
 * counterparty GSTIN, optional error fields and a list of Note objects, and each Note holds its
 * header values plus a list of GSTR6_CDNItm items. No member computes or checks anything; all
 * values come from the serializer or the caller.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR6
{
    public class Note
    {
        /// <summary>
        /// Dates and numbers in the header are stored as raw text, so no date format or numeric
        /// range is checked here.
        /// </summary>
        string _flag;
        string _chksum;
        string _ntty;
        string _nt_num;
        string _nt_dt;
        string _inum;
        string _idt;
        string _updby;
        /// <summary>
        /// The constructor does not create this list. Items stays null until assigned, including
        /// after reading JSON with no itms key.
        /// </summary>
        List<GSTR6_CDNItm> _itms;
        public Note()
        {
        }
        [JsonProperty("flag")]
        public string ReturnFlag
        {
            get { return _flag; }
            set { this._flag = value; }
        }
        /// <summary>
        /// This property and nt_num have no JsonProperty, so Newtonsoft writes and reads them under
        /// their C# names.
        /// </summary>
        public string chksum
        {
            get { return _chksum; }
            set { this._chksum = value; }
        }
        [JsonProperty("ntty")]
        public string NoteType
        {
            get { return _ntty; }
            set { this._ntty = value; }
        }
        public string nt_num
        {
            get { return _nt_num; }
            set { this._nt_num = value; }
        }
        [JsonProperty("nt_dt")]
        public string NoteDate
        {
            get { return _nt_dt; }
            set { this._nt_dt = value; }
        }
        [JsonProperty("inum")]
        public string InvoiceNumber
        {
            get { return _inum; }
            set { this._inum = value; }
        }
        [JsonProperty("idt")]
        public string InvoiceDate
        {
            get { return _idt; }
            set { this._idt = value; }
        }
        [JsonProperty("updby")]
        public string UpdatedBy
        {
            get { return _updby; }
            set { this._updby = value; }
        }
        [JsonProperty("itms")]
        public List<GSTR6_CDNItm> Items
        {
            get { return this._itms; }
            set { this._itms = value; }
        }
    }
    public class CreditDebitNoteGroup
    {
        string _error_msg;
        string _error_cd;
        string _ctin;
        List<Note> _nt;
        public CreditDebitNoteGroup()
        {
        }
        /// <summary>
        /// error_msg and error_cd have no attribute and map by their own names. Both stay null when
        /// the JSON omits them.
        /// </summary>
        public string error_msg
        {
            get { return _error_msg; }
            set { this._error_msg = value; }
        }
        public string error_cd
        {
            get { return _error_cd; }
            set { this._error_cd = value; }
        }
        [JsonProperty("ctin")]
        public string CounterpartyGstin
        {
            get { return _ctin; }
            set { this._ctin = value; }
        }
        /// <summary>
        /// Like Items on Note, this list is null until set, so code that walks Notes must handle
        /// null.
        /// </summary>
        [JsonProperty("nt")]
        public List<Note> Notes
        {
            get { return this._nt; }
            set { this._nt = value; }
        }
    }
}
