using System.Collections.Generic;
using System.Linq;

namespace ELDABEX.API.GSTR2
{
    /// <summary>
    /// One line of imported goods. Nothing here derives iamt from txval and irt. With irt in
    /// percent, txval 1000 at irt 18 matches iamt 180.
    /// </summary>
    public class GSTR2_ImpGaItm
    {
        /// <summary>
        /// num defaults to 0, so every line needs its serial set explicitly to stay unique within
        /// the invoice.
        /// </summary>
        private int _num; // Unique serial number of the line entry within an invoice to identify each line item uniquely
        private string _hsn_sc; // HSN code of goods or SAC code of services
        private double _txval; // Taxable value
        private double _irt; // Integrated tax rate in %
        private double _iamt; // Integrated tax amount
        /// <summary>
        /// Cess follows the same percent rule as irt. For example, txval 1000 at csrt 1 matches
        /// csamt 10.
        /// </summary>
        private double _csrt; // Cess rate in %
        private double _csamt; // cess Amount
        private string _elg; //Whether eligibility for input tax credit  Yes (inputs, Subject t any special condition attached with that particular import of inputs) No (Input is not eligible for ITC)Drop Down
        /// <summary>
        /// tx_i and tc_i, and likewise tx_cs and tc_cs, split the tax into available and ineligible
        /// credit. Neither the split nor elg is checked against iamt or csamt here.
        /// </summary>
        private double _tx_i; //Integrated tax amount of input available as ITC
        private double _tc_i; //Integrated tax amount of input attributable to  ineligible ITC
        private double _tx_cs; //Cess amount of input available as ITC
        private double _tc_cs; //Cess amount of input attributable to inligible ITC

        public GSTR2_ImpGaItm()
        {
        }
        /// <summary>
        /// Lowercase names match the JSON keys used by default, so renaming a property breaks the
        /// portal exchange.
        /// </summary>
        public int num
        {
            get { return _num; }
            set { _num = value; }
        }
        public string hsn_sc
        {
            get { return _hsn_sc; }
            set { _hsn_sc = value; }
        }
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
        public double irt
        {
            get { return _irt; }
            set { _irt = value; }
        }
        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
        public double csrt
        {
            get { return _csrt; }
            set { _csrt = value; }
        }
        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
        public string elg
        {
            get { return _elg; }
            set { _elg = value; }
        }
        public double tx_i
        {
            get { return _tx_i; }
            set { _tx_i = value; }
        }
        public double tc_i
        {
            get { return _tc_i; }
            set { _tc_i = value; }
        }
        public double tx_cs
        {
            get { return _tx_cs; }
            set { _tx_cs = value; }
        }
        public double tc_cs
        {
            get { return _tc_cs; }
            set { _tc_cs = value; }
        }
    }
    /// <summary>
    /// One line of imported services. It has the same fields as the goods line, but the code is
    /// held in sac rather than hsn_sc. Code that maps one type therefore cannot reuse the other's
    /// key for that field.
    /// </summary>
    public class GSTR2_ImpSaItm
    {
        /// <summary>
        /// num defaults to 0, so each line needs its own serial set to keep it unique.
        /// </summary>
        private int _num; // Unique serial number of the line entry within an invoice to identify each line item uniquely
        private string _sac;
        private double _txval;
        private string _elg;
        private double _irt;
        /// <summary>
        /// As with goods, iamt is not computed from txval and irt. For example, txval 500 at irt 18
        /// matches 90.
        /// </summary>
        private double _iamt;
        private double _csrt;
        private double _csamt;
        private double _tx_i;
        private double _tc_i;
        private double _tx_cs;
        private double _tc_cs;

        public GSTR2_ImpSaItm()
        {
        }
        public int num
        {
            get { return _num; }
            set { _num = value; }
        }
        public string sac
        {
            get { return _sac; }
            set { _sac = value; }
        }
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
        public string elg
        {
            get { return _elg; }
            set { _elg = value; }
        }
        public double irt
        {
            get { return _irt; }
            set { _irt = value; }
        }
        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
        public double csrt
        {
            get { return _csrt; }
            set { _csrt = value; }
        }
        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
        public double tx_i
        {
            get { return _tx_i; }
            set { _tx_i = value; }
        }
        public double tc_i
        {
            get { return _tc_i; }
            set { _tc_i = value; }
        }
        public double tx_cs
        {
            get { return _tx_cs; }
            set { _tx_cs = value; }
        }
        public double tc_cs
        {
            get { return _tc_cs; }
            set { _tc_cs = value; }
        }
    }
    /// <summary>
    /// Credit split for one note. Integrated, central, state/UT and cess tax each appear twice: tx_
    /// holds the available part and tc_ holds the ineligible part. None of these are computed from
    /// or checked against the note's own amounts or elg.
    /// </summary>
    public class GSTR2_CdnaItc
    {
        private string _elg; //Whether eligibility for input tax credit. Drop Down value here Yes (Specific tax credit and cess) No (Input is not eligible for ITC)
        private double _tx_i; //Integrated tax amount of input available as ITC
        private double _tx_s; //State/UT tax amount of input available as ITC
        private double _tx_c; //Central tax amount of input available as ITC
        private double _tx_cs; //Cess amount of input available as ITC
        private double _tc_c; //Central tax amount of input attributable to inligible ITC
        private double _tc_i; //Integrated tax amount of input attributable to  ineligible ITC
        private double _tc_s; //State/UT tax amount of input attributable to ineligible ITC
        private double _tc_cs; //Cess amount of input attributable to inligible ITC

        public GSTR2_CdnaItc()
        {
           
        }
        public string elg
        {
            get { return _elg; }
            set { _elg = value; }
        }
        public double tx_i
        {
            get { return _tx_i; }
            set { _tx_i = value; }
        }
        public double tx_s
        {
            get { return _tx_s; }
            set { _tx_s = value; }
        }
        public double tx_c
        {
            get { return _tx_c; }
            set { _tx_c = value; }
        }
        public double tx_cs
        {
            get { return _tx_cs; }
            set { _tx_cs = value; }
        }
        public double tc_c
        {
            get { return _tc_c; }
            set { _tc_c = value; }
        }
        public double tc_i
        {
            get { return _tc_i; }
            set { _tc_i = value; }
        }
        public double tc_s
        {
            get { return _tc_s; }
            set { _tc_s = value; }
        }
        public double tc_cs
        {
            get { return _tc_cs; }
            set { _tc_cs = value; }
        }
    }
    /// <summary>
    /// One amended credit note, debit note or refund voucher. It stores rates and amounts for
    /// integrated, central and state/UT tax side by side. Which of them apply, and whether each
    /// amount fits its rate, is left to the caller.
    /// </summary>
    public class GSTR2_CdnaNt
    {
        private string _flag; //Used at the time of updation of document, can have below values. N - New (Default [Used when this tag is not included]) Drop Down value here on Modify Amendment (A) Drop Down value here on Add
        private string _chksum; //Required only when a B2B / CDN / Export (Exwp) / Export without payment (Exwop ) / SEZ (with or without payment) document is to be modified or amended. This is to ensure that any modifications done by external utility (in offline mode) are not lost on overwriting (if done by the GSTR 2 GSTR 2A synchronization process if any). Should be populated if the value of flag is "A", populate the checksum
        /// <summary>
        /// ntty, flag, updby and rchrg hold single-letter codes as plain strings. Any other value
        /// passes through unchecked.
        /// </summary>
        private string _ntty; //Credit note (C) Debit note (D) Refund voucher (R) Drop Down value here
        private string _nt_num; //Debit Note/Credit Note/Refund voucher Number
        private string _nt_dt; //Debit Note/Credit Note/Refund voucher date
        private string _ont_num; //Revised Credit or Debit note number The Debit Note / Credit Note number of the original document uploaded by recipient This is provided by the recipient to tax payer
        private string _ont_dt; //Revised Credit or Debit note date The Debit Note / Credit Note date of the original document uploaded by recipient This is provided by the recipient to tax payer
        private string _rsn; //Reason for issuing credit/debit note/Refund voucher
        private string _inum; //Revised Invoice No. The revised invoice number - This is the updated Invoice No - in case if the current operation in amendment (A)
        private string _idt; //Revised Invoice date The revised invoice date - This is the updated Invoice date- in case if the current operation in amendment (A)
        private double _val; //Total Note Value
        /// <summary>
        /// Rates are percents and are not tied to their amounts. For example, crt 9 on a base of
        /// 1000 matches camt 90.
        /// </summary>
        private double _irt; //Integrated tax rate in %
        private double _iamt; //Integrated tax
        private double _crt; //Central tax rate in %
        private double _camt; //Central tax
        private double _srt; //State/UT tax rate in %
        private double _samt; //State/UT tax
        private double _csrt; //Tax of cess on inter-State supplies in %
        private double _csamt; //Tax of cess on inter-State supplies
        private string _updby; //updated by Either S : Supplier or R : Recipient
        private string _rchrg; //Reverse Charge Y or N value to be entered depending on RC status at the time of uploading the document Drop Down value here
        /// <summary>
        /// Starts null, so a note carries no credit split until one is assigned.
        /// </summary>
        private GSTR2_CdnaItc _itc;

        public GSTR2_CdnaNt()
        {
           
        }
        /// <summary>
        /// Lowercase names match the JSON keys used by default. Renaming a property changes what
        /// the portal receives.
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
        public string ntty
        {
            get { return _ntty; }
            set { _ntty = value; }
        }
        public string nt_num
        {
            get { return _nt_num; }
            set { _nt_num = value; }
        }
        public string nt_dt
        {
            get { return _nt_dt; }
            set { _nt_dt = value; }
        }
        public string ont_num
        {
            get { return _ont_num; }
            set { _ont_num = value; }
        }
        public string ont_dt
        {
            get { return _ont_dt; }
            set { _ont_dt = value; }
        }
        public string rsn
        {
            get { return _rsn; }
            set { _rsn = value; }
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
        /// <summary>
        /// Total note value defaults to 0 and is not summed from the tax amounts here.
        /// </summary>
        public double val
        {
            get { return _val; }
            set { _val = value; }
        }
        public double irt
        {
            get { return _irt; }
            set { _irt = value; }
        }
        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
        public double crt
        {
            get { return _crt; }
            set { _crt = value; }
        }
        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }
        public double srt
        {
            get { return _srt; }
            set { _srt = value; }
        }
        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }
        public double csrt
        {
            get { return _csrt; }
            set { _csrt = value; }
        }
        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
        public string updby
        {
            get { return _updby; }
            set { _updby = value; }
        }
        public string rchrg
        {
            get { return _rchrg; }
            set { _rchrg = value; }
        }
        public GSTR2_CdnaItc itc
        {
            get { return _itc; }
            set { _itc = value; }
        }
    }
    /// <summary>
    /// Groups the amended notes of one supplier GSTIN. nt starts null, so it must be checked before
    /// iterating or created before adding notes.
    /// </summary>
    public class GSTR2_Cdna
    {
        private string _ctin; //GSTIN of tax payer (supplier)
        private string _cfs; //To be populated as Y or N depending on the values of the filed status of the corresponding ctin from common library
        private List<GSTR2_CdnaNt> _nt;
        /// <summary>
        /// These error fields are separate from the note data and stay null unless set.
        /// </summary>
        private string _error_msg;
        private string _error_cd;

        public GSTR2_Cdna()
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
        public List<GSTR2_CdnaNt> nt
        {
            get { return _nt; }
            set { _nt = value; }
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
