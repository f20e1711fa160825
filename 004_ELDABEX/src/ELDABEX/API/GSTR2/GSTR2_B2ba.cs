using System.Collections.Generic;
using System.Linq;

namespace ELDABEX.API.GSTR2
{
    /// <summary>
    /// One amended invoice from a supplier. String fields start null and val starts at 0, so an
    /// unset total cannot be told apart from a real zero.
    /// </summary>
    public class GSTR2_B2baInv
    {
        private string _flag; //Used at the time of updation of document, can have below values. N - New (Default [Used when this tag is not included])
        private string _chksum; // Should be populated if the value of flag is "A", populate the checksum
        private string _inum; // Revised Invoice No. - This is the updated Invoice No - in case if the current operation is Amendment (A)
        private string _idt; // Revised Invoice Date - This is the updated Invoice Date - in case if the current operation is Amendment (A)
        private string _oinum; // "Original Invoice No - The Invoice Number of the original document uploaded by recipient - This is provided by the recipient to tax payer"
        private string _oidt; // "Original Invoice Date - The Invoice Date of the original document uploaded by recipient - This is provided by the recipient to tax payer"
        private double _val; // total invoice value
        private string _pos; // Place of Supply, should be one of the state code
        private string _rchrg; //Reverse Charge. Y or N value to be entered depending on RC status at the time of uploading the document
        private string _updby;  // updated by : Either S : Or R: Supplier Or Recipient
        /// <summary>
        /// Stays null until assigned, because the constructor does not create it. Callers must
        /// create the list before adding line items.
        /// </summary>
        private List<GSTR2_B2baItm> _itms;

        public GSTR2_B2baInv()
        {

        }
        /// <summary>
        /// The lowercase property names act as the JSON keys that Newtonsoft.Json reads and writes
        /// by default. Renaming one changes the key exchanged with the portal.
        /// </summary>
        public string flag
        {
            get { return _flag; }
            set { _flag = value; }
        }
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }
        public string inum
        {
            get { return _inum; }
            set { _inum = value; }
        }
        public string idt
        {
            get { return _idt; }
            set { _idt = value; }
        }
        
        public string oinum
        {
            get { return _oinum; }
            set { _oinum = value; }
        }
        public string oidt
        {
            get { return _oidt; }
            set { _oidt = value; }
        }
        public double val
        {
            get { return _val; }
            set { _val = value; }
        }
        public string pos
        {
            get { return _pos; }
            set { _pos = value; }
        }
        /// <summary>
        /// rchrg and updby hold their single-letter codes as plain strings. This class does not
        /// check them.
        /// </summary>
        public string rchrg
        {
            get { return _rchrg; }
            set { _rchrg = value; }
        }
        public string updby
        {
            get { return _updby; }
            set { _updby = value; }
        }
        public List<GSTR2_B2baItm> itms
        {
            get { return _itms; }
            set { _itms = value; }
        }
    }
    /// <summary>
    /// Groups the amended invoices of one supplier GSTIN. inv starts null, so code reading a record
    /// must check it before iterating.
    /// </summary>
    public class GSTR2_B2ba
    {
        private string _ctin; // GSTIN of tax payer (supplier)
        private string _cfs; //To be populated as Y or N depending on the values of the filed status of the corresponding ctin from common library
        private List<GSTR2_B2baInv> _inv;
        /// <summary>
        /// These error fields sit beside the invoice data with no link to it. They stay null unless
        /// set.
        /// </summary>
        private string _error_msg;
        private string _error_cd;

        public GSTR2_B2ba()
        {
           
        }
        public string ctin
        {
            get { return _ctin; }
            set { _ctin = value; }
        }
        public string cfs
        {
            get { return _cfs; }
            set { _cfs = value; }
        }
        public List<GSTR2_B2baInv> inv
        {
            get { return _inv; }
            set { _inv = value; }
        }
        public string error_msg
        {
            get { return _error_msg; }
            set { _error_msg = value; }
        }
        public string error_cd
        {
            get { return _error_cd; }
            set { _error_cd = value; }
        }
    }
}
