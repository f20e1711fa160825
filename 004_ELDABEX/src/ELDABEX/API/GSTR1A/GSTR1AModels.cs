/*
 * Plain property bags for credit and debit notes and their summaries, arranged as three trees
 * nested by lists. CreditDebitNote holds CreditDebitNoteItem entries, each wrapping one
 * CreditDebitNoteItemDetail. GSTR1ACDNAInvoiceData groups AmendedCreditDebitNote entries under a
 * ctin, each with its own amended item and detail. GSTR1ASummary holds GSTR1ASectionSummary
 * entries, each with GSTR1ACounterPartySummary entries. No constructor sets anything, so every
 * list, object and string starts null and every number starts at zero until a caller or
 * deserializer fills it. Only the two top-level containers carry error_msg and error_cd.
 */
using GSTAPIUtility;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1A
{
    #region GSTR_1A_Non_Table_B2B_CR_DR_Start

    /// <summary>
    /// Header of one note: string identifiers and dates, a double val, and the itms list; nt_dt and
    /// idt are plain strings, so no date format is checked here.
    /// </summary>
    public class CreditDebitNote
    {
        public CreditDebitNote()
        {
        }

        private string flg;
        public string flag
        {
            get { return flg; }
            set { flg = value; }
        }
        private string _updby;
        public string updby
        {
            get { return _updby; }
            set { _updby = value; }
        }
        private string _chksum;
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }
        private string _ntty;
        public string ntty
        {
            get { return _ntty; }
            set { _ntty = value; }
        }

        /// <summary>
        /// nt_num is a string, so leading zeros or letters in a note number are kept exactly as
        /// given.
        /// </summary>
        private string _nt_num;
        public string nt_num
        {
            get { return _nt_num; }
            set { _nt_num = value; }
        }
        private string _nt_dt;
        public string nt_dt
        {
            get { return _nt_dt; }
            set { _nt_dt = value; }
        }
        private string _rsn;
        public string rsn
        {
            get { return _rsn; }
            set { _rsn = value; }
        }
        private string _p_gst;
        public string p_gst
        {
            get { return _p_gst; }
            set { _p_gst = value; }
        }
        private string _inum;
        public string inum
        {
            get { return _inum; }
            set { _inum = value; }
        }
        private string _idt;
        public string idt
        {
            get { return _idt; }
            set { _idt = value; }
        }
        /// <summary>
        /// val is double while the item amounts beneath it are decimal, so summing item amounts to
        /// compare with val needs an explicit cast, since C# has no implicit conversion between the
        /// two.
        /// </summary>
        private double _val;
        public double val
        {
            get { return _val; }
            set { _val = value; }
        }
        private string _cflag;
        public string cflag
        {
            get { return _cflag; }
            set { _cflag = value; }
        }
        private string _opd;
        public string opd
        {
            get { return _opd; }
            set { _opd = value; }
        }
        /// <summary>
        /// itms starts null, so code that loops over it must assign a list or check for null first,
        /// or the foreach throws NullReferenceException.
        /// </summary>
        private List<CreditDebitNoteItem> _itms;
        public List<CreditDebitNoteItem> itms
        {
            get { return _itms; }
            set { _itms = value; }
        }
    }

    /// <summary>
    /// Pairs an int num with one detail; num defaults to 0, and nothing here keeps numbers unique
    /// within a note's itms.
    /// </summary>
    public class CreditDebitNoteItem
    {
        public CreditDebitNoteItem()
        {
        }
        private int _num;
        public int num
        {
            get { return _num; }
            set { _num = value; }
        }
        /// <summary>
        /// itm_det is a single object, not a list, and starts null, so reading an amount through it
        /// needs a null check.
        /// </summary>
        private CreditDebitNoteItemDetail _itm_det;
        public CreditDebitNoteItemDetail itm_det
        {
            get { return _itm_det; }
            set { _itm_det = value; }
        }
    }

    /// <summary>
    /// Amounts for one item, all decimal, so base-10 values such as 0.1 are held exactly; the
    /// amended detail uses double for the same six names.
    /// </summary>
    public class CreditDebitNoteItemDetail
    {
        public CreditDebitNoteItemDetail()
        {
        }

        private decimal _rt;
        public decimal rt
        {
            get { return _rt; }
            set { _rt = value; }
        }
        private decimal _txval;
        public decimal txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
        private decimal _iamt;
        public decimal iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
        private decimal _camt;
        public decimal camt
        {
            get { return _camt; }
            set { _camt = value; }
        }
        private decimal _samt;
        public decimal samt
        {
            get { return _samt; }
            set { _samt = value; }
        }
        private decimal _csamt;
        public decimal csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    /// <summary>
    /// Container for amended notes grouped under one ctin, with cfs and the nt list beside the
    /// error pair.
    /// </summary>
    public class GSTR1ACDNAInvoiceData
    {
        public GSTR1ACDNAInvoiceData() { }

        private string _ctin;
        public string ctin { get { return _ctin; } set { _ctin = value; } }

        private string _cfs;
        public string cfs { get { return _cfs; } set { _cfs = value; } }

        private List<AmendedCreditDebitNote> _nt;
        public List<AmendedCreditDebitNote> nt { get { return _nt; } set { _nt = value; } }

        //if error occur means error message and code here 
        private string _error_msg;
        /// <summary>
        /// error_msg and error_cd sit beside the data fields rather than replacing them, so a
        /// caller has to check them itself; both stay null when not set.
        /// </summary>
        public string error_msg { get { return _error_msg; } set { _error_msg = value; } }

        private string _error_cd;
        public string error_cd { get { return _error_cd; } set { _error_cd = value; } }
    }

    /// <summary>
    /// Same fields as CreditDebitNote plus ont_num and ont_dt, which appear on no other note type;
    /// itms holds the amended item type, so a CreditDebitNote item list cannot be assigned to it
    /// directly.
    /// </summary>
    public class AmendedCreditDebitNote
    {
        public AmendedCreditDebitNote()
        {
        }

        private string flg;
        public string flag
        {
            get { return flg; }
            set { flg = value; }
        }
        private string _chksum;
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }
        private string _updby;
        public string updby
        {
            get { return _updby; }
            set { _updby = value; }
        }
        /// <summary>
        /// ont_num and ont_dt are strings with no link to nt_num and nt_dt enforced here.
        /// </summary>
        private string _ont_num;
        public string ont_num
        {
            get { return _ont_num; }
            set { _ont_num = value; }
        }
        private string _ont_dt;
        public string ont_dt
        {
            get { return _ont_dt; }
            set { _ont_dt = value; }
        }
        private string _ntty;
        public string ntty
        {
            get { return _ntty; }
            set { _ntty = value; }
        }
        private string _nt_num;
        public string nt_num
        {
            get { return _nt_num; }
            set { _nt_num = value; }
        }
        private string _nt_dt;
        public string nt_dt
        {
            get { return _nt_dt; }
            set { _nt_dt = value; }
        }
        private string _rsn;
        public string rsn
        {
            get { return _rsn; }
            set { _rsn = value; }
        }
        private string _p_gst;
        public string p_gst
        {
            get { return _p_gst; }
            set { _p_gst = value; }
        }
        private string _inum;
        public string inum
        {
            get { return _inum; }
            set { _inum = value; }
        }
        private string _idt;
        public string idt
        {
            get { return _idt; }
            set { _idt = value; }
        }
        private string _cflag;
        public string cflag
        {
            get { return _cflag; }
            set { _cflag = value; }
        }
        private string _opd;
        public string opd
        {
            get { return _opd; }
            set { _opd = value; }
        }
        private double _val;
        public double val
        {
            get { return _val; }
            set { _val = value; }
        }
        private List<AmendedCreditDebitNoteItem> _itms;
        public List<AmendedCreditDebitNoteItem> itms { get { return _itms; } set { _itms = value; } }
    }

    public class AmendedCreditDebitNoteItem
    {
        public AmendedCreditDebitNoteItem()
        {
        }
        private int _num;
        public int num
        {
            get { return _num; }
            set { _num = value; }
        }
        private AmendedCreditDebitNoteItemDetail _itm_det;
        public AmendedCreditDebitNoteItemDetail itm_det
        {
            get { return _itm_det; }
            set { _itm_det = value; }
        }
    }

    /// <summary>
    /// All six amounts are double, not decimal as in CreditDebitNoteItemDetail, so sums can pick up
    /// binary rounding: 0.1 + 0.2 gives 0.30000000000000004 rather than 0.3. Converting between the
    /// two detail types needs an explicit cast per field.
    /// </summary>
    public class AmendedCreditDebitNoteItemDetail
    {
        public AmendedCreditDebitNoteItemDetail()
        {
        }

        private double _rt;
        public double rt
        {
            get { return _rt; }
            set { _rt = value; }
        }
        private double _txval;
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
        private double _iamt;
        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
        private double _camt;
        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }
        private double _samt;
        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }
        private double _csamt;
        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    /// <summary>
    /// Top of the summary tree for one gstin and ret_period, with summ_typ and chksum as strings
    /// and sec_sum listing the sections.
    /// </summary>
    public class GSTR1ASummary
    {
        public GSTR1ASummary()
        {
        }

        /// <summary>
        /// gstin and ret_period are plain strings; no format or length is checked on assignment.
        /// </summary>
        private string _gstin;
        public string gstin
        {
            get { return _gstin; }
            set { _gstin = value; }
        }
        private string _ret_period;
        public string ret_period
        {
            get { return _ret_period; }
            set { _ret_period = value; }
        }
        private string _chksum;
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }
        private string _summ_typ;
        public string summ_typ
        {
            get { return _summ_typ; }
            set { _summ_typ = value; }
        }
        /// <summary>
        /// sec_sum starts null, so an empty list and a missing one are distinct states here.
        /// </summary>
        private List<GSTR1ASectionSummary> _sec_sum;
        public List<GSTR1ASectionSummary> sec_sum
        {
            get { return _sec_sum; }
            set { _sec_sum = value; }
        }
        //if error occur means error message and code here 
        private string _error_msg;
        /// <summary>
        /// Same error pair as on GSTR1ACDNAInvoiceData, null unless a caller sets it.
        /// </summary>
        public string error_msg { get { return _error_msg; } set { _error_msg = value; } }

        private string _error_cd;
        public string error_cd { get { return _error_cd; } set { _error_cd = value; } }
    }

    /// <summary>
    /// One section's totals keyed by sec_nm: the same eight value fields as
    /// GSTR1ACounterPartySummary plus the cpty_sum list. Nothing here recomputes the section totals
    /// from its counterparty entries, so the two can disagree if filled separately.
    /// </summary>
    public class GSTR1ASectionSummary
    {
        public GSTR1ASectionSummary()
        {
        }

        private string _sec_nm;
        public string sec_nm
        {
            get { return _sec_nm; }
            set { _sec_nm = value; }
        }
        private string _chksum;
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }
        /// <summary>
        /// ttl_rec is a double like the money totals, so it can hold fractional values.
        /// </summary>
        private double _ttl_rec;
        public double ttl_rec
        {
            get { return _ttl_rec; }
            set { _ttl_rec = value; }
        }
        private double _ttl_val;
        public double ttl_val
        {
            get { return _ttl_val; }
            set { _ttl_val = value; }
        }
        private double _ttl_tax;
        public double ttl_tax
        {
            get { return _ttl_tax; }
            set { _ttl_tax = value; }
        }
        private double _ttl_igst;
        public double ttl_igst
        {
            get { return _ttl_igst; }
            set { _ttl_igst = value; }
        }
        private double _ttl_cgst;
        public double ttl_cgst
        {
            get { return _ttl_cgst; }
            set { _ttl_cgst = value; }
        }
        private double _ttl_sgst;
        public double ttl_sgst
        {
            get { return _ttl_sgst; }
            set { _ttl_sgst = value; }
        }
        private double _ttl_cess;
        public double ttl_cess
        {
            get { return _ttl_cess; }
            set { _ttl_cess = value; }
        }
        /// <summary>
        /// cpty_sum starts null, and each of its entries is keyed by ctin.
        /// </summary>
        private List<GSTR1ACounterPartySummary> _cpty_sum;
        public List<GSTR1ACounterPartySummary> cpty_sum
        {
            get { return _cpty_sum; }
            set { _cpty_sum = value; }
        }
    }

    /// <summary>
    /// Totals for one ctin within a section, with its own string chksum per entry.
    /// </summary>
    public class GSTR1ACounterPartySummary
    {
        public GSTR1ACounterPartySummary()
        {
        }

        private string _ctin;
        public string ctin
        {
            get { return _ctin; }
            set { _ctin = value; }
        }
        private string _chksum;
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }
        /// <summary>
        /// All totals are double and default to 0, so an absent value cannot be told apart from a
        /// real zero.
        /// </summary>
        private double _ttl_rec;
        public double ttl_rec
        {
            get { return _ttl_rec; }
            set { _ttl_rec = value; }
        }
        private double _ttl_val;
        public double ttl_val
        {
            get { return _ttl_val; }
            set { _ttl_val = value; }
        }
        private double _ttl_tax;
        public double ttl_tax
        {
            get { return _ttl_tax; }
            set { _ttl_tax = value; }
        }
        private double _ttl_igst;
        public double ttl_igst
        {
            get { return _ttl_igst; }
            set { _ttl_igst = value; }
        }
        private double _ttl_cgst;
        public double ttl_cgst
        {
            get { return _ttl_cgst; }
            set { _ttl_cgst = value; }
        }
        private double _ttl_sgst;
        public double ttl_sgst
        {
            get { return _ttl_sgst; }
            set { _ttl_sgst = value; }
        }
        private double _ttl_cess;
        public double ttl_cess
        {
            get { return _ttl_cess; }
            set { _ttl_cess = value; }
        }
    }

    #endregion GSTR_1A_Non_Table_B2B_CR_DR_end
}
