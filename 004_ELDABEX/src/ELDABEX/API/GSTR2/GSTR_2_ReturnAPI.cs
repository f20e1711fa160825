/*
 * Plain data holders for sections of a return: each class keeps private fields behind public
 * get/set properties, and the lowercase, underscore-separated property names differ from the field
 * names, so anything that reads or writes them by name depends on those exact spellings. Nesting
 * carries the structure: an invoice object holds a list of item objects, and each item holds one
 * detail object and one credit object, while the summary and credit objects hold lists of their
 * own rows. No class validates, rounds, computes or cross-checks anything, and every setter stores
 * the given value or reference as is. Constructors are empty, so strings, nested objects and lists
 * start null and numbers start at zero until a caller assigns them.
 */
namespace ELDABEX.API.GSTR2
{
    /// <summary>
    /// Groups one counterparty string, ctin, with its list of tds_invoices rows and a pair of error
    /// fields; nothing here ties the error fields to whether the list is filled.
    /// </summary>
    public class GSTR2_TdsCredit
    {
        private string _ctin;
        /// <summary>
        /// Starts null, not empty, because the constructor allocates nothing; a caller must assign
        /// a list before adding rows, or a call like tds_invoices.Add throws
        /// NullReferenceException.
        /// </summary>
        private System.Collections.Generic.List<GSTR2_TdsCreditTdsInvoice> _tdsInvoices;
        private string _errorMsg;
        private string _errorCd;
        /// <summary>
        /// The parameterless constructor lets an instance be created first and then filled property
        /// by property.
        /// </summary>
        public GSTR2_TdsCredit()
        {
        }

        public string ctin
        {
            get
            {
                return _ctin;
            }
            set
            {
                _ctin = value;
            }
        }

        /// <summary>
        /// The getter hands back the stored list itself, so adding or removing rows through it
        /// changes this object; the setter keeps the caller's reference instead of copying it, so
        /// later changes the caller makes to that list show up here too.
        /// </summary>
        public System.Collections.Generic.List<GSTR2_TdsCreditTdsInvoice> tds_invoices
        {
            get
            {
                return _tdsInvoices;
            }
            set
            {
                _tdsInvoices = value;
            }
        }

        /// <summary>
        /// error_msg and error_cd are independent strings; setting one neither sets nor clears the
        /// other, and both stay null unless assigned.
        /// </summary>
        public string error_msg
        {
            get
            {
                return _errorMsg;
            }
            set
            {
                _errorMsg = value;
            }
        }

        public string error_cd
        {
            get
            {
                return _errorCd;
            }
            set
            {
                _errorCd = value;
            }
        }
    }

    /// <summary>
    /// Flat record of one entry: three identifying strings, a supply value, a taxable value, four
    /// rate-and-amount pairs (irt/iamt, crt/camt, srt/samt, csrt/csamt) and the error pair, with no
    /// nested objects.
    /// </summary>
    public class GSTR2_TcsData
    {
        /// <summary>
        /// Stored exactly as set; nothing here computes it from the other fields, so changing an
        /// amount afterwards leaves chksum unchanged.
        /// </summary>
        private string _chksum;
        private string _etin;
        private string _mId;
        /// <summary>
        /// Every amount and rate is a double that defaults to 0, so reading the property cannot
        /// tell an unset value apart from an explicit zero.
        /// </summary>
        private double _supVal;
        private double _txVal;
        private double _irt;
        private double _iamt;
        private double _crt;
        private double _camt;
        private double _srt;
        private double _samt;
        private double _csrt;
        private double _csamt;
        private string _errorMsg;
        private string _errorCd;
        public GSTR2_TcsData()
        {
        }

        public string chksum
        {
            get
            {
                return _chksum;
            }
            set
            {
                _chksum = value;
            }
        }

        public string etin
        {
            get
            {
                return _etin;
            }
            set
            {
                _etin = value;
            }
        }

        public string m_id
        {
            get
            {
                return _mId;
            }
            set
            {
                _mId = value;
            }
        }

        public double sup_val
        {
            get
            {
                return _supVal;
            }
            set
            {
                _supVal = value;
            }
        }

        public double tx_val
        {
            get
            {
                return _txVal;
            }
            set
            {
                _txVal = value;
            }
        }

        /// <summary>
        /// Each rate property sits next to its amount, but the class never derives one from the
        /// other: setting irt to 18 and tx_val to 1000 leaves iamt at whatever was last assigned,
        /// which is 0 if it was never set.
        /// </summary>
        public double irt
        {
            get
            {
                return _irt;
            }
            set
            {
                _irt = value;
            }
        }

        public double iamt
        {
            get
            {
                return _iamt;
            }
            set
            {
                _iamt = value;
            }
        }

        public double crt
        {
            get
            {
                return _crt;
            }
            set
            {
                _crt = value;
            }
        }

        public double camt
        {
            get
            {
                return _camt;
            }
            set
            {
                _camt = value;
            }
        }

        public double srt
        {
            get
            {
                return _srt;
            }
            set
            {
                _srt = value;
            }
        }

        public double samt
        {
            get
            {
                return _samt;
            }
            set
            {
                _samt = value;
            }
        }

        public double csrt
        {
            get
            {
                return _csrt;
            }
            set
            {
                _csrt = value;
            }
        }

        public double csamt
        {
            get
            {
                return _csamt;
            }
            set
            {
                _csamt = value;
            }
        }

        /// <summary>
        /// These are the same two independent error strings as in GSTR2_TdsCredit, held on each
        /// record next to its data and left null unless assigned.
        /// </summary>
        public string error_msg
        {
            get
            {
                return _errorMsg;
            }
            set
            {
                _errorMsg = value;
            }
        }

        public string error_cd
        {
            get
            {
                return _errorCd;
            }
            set
            {
                _errorCd = value;
            }
        }
    }

    /// <summary>
    /// Line-item row identified by the strings ty and hsn_sc, with a taxable value and the same
    /// four rate-and-amount pairs as GSTR2_TcsData, but with no checksum or error fields.
    /// </summary>
    public class GSTR2_ATXLIItm
    {
        private string _ty;
        private string _hsnSc;
        private double _txval;
        private double _irt;
        private double _iamt;
        private double _crt;
        private double _camt;
        private double _srt;
        private double _samt;
        private double _csrt;
        private double _csamt;
        public GSTR2_ATXLIItm()
        {
        }

        public string ty
        {
            get
            {
                return _ty;
            }
            set
            {
                _ty = value;
            }
        }

        public string hsn_sc
        {
            get
            {
                return _hsnSc;
            }
            set
            {
                _hsnSc = value;
            }
        }

        /// <summary>
        /// The property is spelled txval here and tx_val in GSTR2_TcsData, so code that copies
        /// between the two classes by property name will not match them.
        /// </summary>
        public double txval
        {
            get
            {
                return _txval;
            }
            set
            {
                _txval = value;
            }
        }

        public double irt
        {
            get
            {
                return _irt;
            }
            set
            {
                _irt = value;
            }
        }

        public double iamt
        {
            get
            {
                return _iamt;
            }
            set
            {
                _iamt = value;
            }
        }

        public double crt
        {
            get
            {
                return _crt;
            }
            set
            {
                _crt = value;
            }
        }

        public double camt
        {
            get
            {
                return _camt;
            }
            set
            {
                _camt = value;
            }
        }

        public double srt
        {
            get
            {
                return _srt;
            }
            set
            {
                _srt = value;
            }
        }

        public double samt
        {
            get
            {
                return _samt;
            }
            set
            {
                _samt = value;
            }
        }

        public double csrt
        {
            get
            {
                return _csrt;
            }
            set
            {
                _csrt = value;
            }
        }

        public double csamt
        {
            get
            {
                return _csamt;
            }
            set
            {
                _csamt = value;
            }
        }
    }

    /// <summary>
    /// One summary row, holding counts, descriptive strings and amount totals; unlike
    /// GSTR2_ATXLIItm it has amount fields without paired rate fields.
    /// </summary>
    public class GSTR2_HsnsumDet
    {
        /// <summary>
        /// num is an int with no uniqueness or ordering check, so duplicate or unordered row
        /// numbers in a det list are accepted as given.
        /// </summary>
        private int _num;
        private string _hsnSc;
        private string _desc;
        private string _uqc;
        /// <summary>
        /// qty is an int, so it holds only whole quantities; C# needs an explicit cast to assign a
        /// double, and that cast truncates, so 2.7 is stored as 2.
        /// </summary>
        private int _qty;
        /// <summary>
        /// val and txval are separate fields; nothing keeps txval at or below val, and nothing sums
        /// the tax amounts into either.
        /// </summary>
        private double _val;
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        public GSTR2_HsnsumDet()
        {
        }

        public int num
        {
            get
            {
                return _num;
            }
            set
            {
                _num = value;
            }
        }

        public string hsn_sc
        {
            get
            {
                return _hsnSc;
            }
            set
            {
                _hsnSc = value;
            }
        }

        public string desc
        {
            get
            {
                return _desc;
            }
            set
            {
                _desc = value;
            }
        }

        public string uqc
        {
            get
            {
                return _uqc;
            }
            set
            {
                _uqc = value;
            }
        }

        public int qty
        {
            get
            {
                return _qty;
            }
            set
            {
                _qty = value;
            }
        }

        public double val
        {
            get
            {
                return _val;
            }
            set
            {
                _val = value;
            }
        }

        public double txval
        {
            get
            {
                return _txval;
            }
            set
            {
                _txval = value;
            }
        }

        public double iamt
        {
            get
            {
                return _iamt;
            }
            set
            {
                _iamt = value;
            }
        }

        public double camt
        {
            get
            {
                return _camt;
            }
            set
            {
                _camt = value;
            }
        }

        public double samt
        {
            get
            {
                return _samt;
            }
            set
            {
                _samt = value;
            }
        }

        public double csamt
        {
            get
            {
                return _csamt;
            }
            set
            {
                _csamt = value;
            }
        }
    }

    /// <summary>
    /// Wraps a list of GSTR2_HsnsumDet rows with one checksum and the error pair; the checksum is
    /// not recomputed when rows in det change.
    /// </summary>
    public class GSTR2_Hsnsum
    {
        private string _chksum;
        /// <summary>
        /// Null until assigned, like the list in GSTR2_TdsCredit; an empty list and a null list are
        /// distinct states that the class does not reconcile.
        /// </summary>
        private System.Collections.Generic.List<GSTR2_HsnsumDet> _det;
        private string _errorMsg;
        private string _errorCd;
        public GSTR2_Hsnsum()
        {
        }

        public string chksum
        {
            get
            {
                return _chksum;
            }
            set
            {
                _chksum = value;
            }
        }

        /// <summary>
        /// Returns and stores the list reference directly, so the same rows are shared between this
        /// object and any other holder of that list.
        /// </summary>
        public System.Collections.Generic.List<GSTR2_HsnsumDet> det
        {
            get
            {
                return _det;
            }
            set
            {
                _det = value;
            }
        }

        public string error_msg
        {
            get
            {
                return _errorMsg;
            }
            set
            {
                _errorMsg = value;
            }
        }

        public string error_cd
        {
            get
            {
                return _errorCd;
            }
            set
            {
                _errorCd = value;
            }
        }
    }

    /// <summary>
    /// Per-item detail for one rate: rt, a taxable value and four amounts, with one shared rate
    /// instead of the per-amount rate fields of GSTR2_ATXLIItm.
    /// </summary>
    public class GSTR2_B2burItmDet
    {
        /// <summary>
        /// rt is a single double for the whole item; the class does not split it across camt, samt
        /// and iamt, so each amount has to be set separately.
        /// </summary>
        private double _rt;
        private double _txval;
        private double _camt;
        private double _samt;
        private double _iamt;
        private double _csamt;
        public GSTR2_B2burItmDet()
        {
        }

        public double rt
        {
            get
            {
                return _rt;
            }
            set
            {
                _rt = value;
            }
        }

        public double txval
        {
            get
            {
                return _txval;
            }
            set
            {
                _txval = value;
            }
        }

        public double camt
        {
            get
            {
                return _camt;
            }
            set
            {
                _camt = value;
            }
        }

        public double samt
        {
            get
            {
                return _samt;
            }
            set
            {
                _samt = value;
            }
        }

        public double iamt
        {
            get
            {
                return _iamt;
            }
            set
            {
                _iamt = value;
            }
        }

        public double csamt
        {
            get
            {
                return _csamt;
            }
            set
            {
                _csamt = value;
            }
        }
    }

    /// <summary>
    /// Credit part of an item: four amounts and the string elg, which accepts any text, including
    /// null or empty, because the setter performs no check.
    /// </summary>
    public class GSTR2_B2burItc
    {
        /// <summary>
        /// These amounts use tx_ prefixes, while GSTR2_B2burItmDet names its amounts camt, samt,
        /// iamt and csamt, so the two classes cannot be matched by name.
        /// </summary>
        private double _txS;
        private double _txC;
        private double _txCs;
        private double _txI;
        private string _elg;
        public GSTR2_B2burItc()
        {
        }

        public double tx_s
        {
            get
            {
                return _txS;
            }
            set
            {
                _txS = value;
            }
        }

        public double tx_c
        {
            get
            {
                return _txC;
            }
            set
            {
                _txC = value;
            }
        }

        public double tx_cs
        {
            get
            {
                return _txCs;
            }
            set
            {
                _txCs = value;
            }
        }

        public double tx_i
        {
            get
            {
                return _txI;
            }
            set
            {
                _txI = value;
            }
        }

        public string elg
        {
            get
            {
                return _elg;
            }
            set
            {
                _elg = value;
            }
        }
    }

    /// <summary>
    /// Joins a row number with one GSTR2_B2burItmDet and one GSTR2_B2burItc; both references start
    /// null, so reading itm_det.rt or itc.elg on a new item throws NullReferenceException until
    /// each is assigned.
    /// </summary>
    public class GSTR2_B2burItm
    {
        private int _num;
        private GSTR2_B2burItmDet _itmDet;
        private GSTR2_B2burItc _itc;
        public GSTR2_B2burItm()
        {
        }

        public int num
        {
            get
            {
                return _num;
            }
            set
            {
                _num = value;
            }
        }

        public GSTR2_B2burItmDet itm_det
        {
            get
            {
                return _itmDet;
            }
            set
            {
                _itmDet = value;
            }
        }

        public GSTR2_B2burItc itc
        {
            get
            {
                return _itc;
            }
            set
            {
                _itc = value;
            }
        }
    }

    /// <summary>
    /// Invoice header with checksum, number, date, value, pos and sply_ty, which holds the list of
    /// its items.
    /// </summary>
    public class GSTR2_B2burInv
    {
        private string _chksum;
        private string _inum;
        /// <summary>
        /// idt is a string, so no date parsing or format check happens here; the text that is set
        /// is exactly what is read back.
        /// </summary>
        private string _idt;
        /// <summary>
        /// val is a separate double and is not summed from the items: for an invoice with two items
        /// of txval 500 each, val stays 0 until it is set.
        /// </summary>
        private double _val;
        private string _pos;
        private string _splyTy;
        /// <summary>
        /// Starts null; an invoice with no items can therefore be either null here or an empty
        /// list, and the class treats neither specially.
        /// </summary>
        private System.Collections.Generic.List<GSTR2_B2burItm> _itms;
        public GSTR2_B2burInv()
        {
        }

        public string chksum
        {
            get
            {
                return _chksum;
            }
            set
            {
                _chksum = value;
            }
        }

        public string inum
        {
            get
            {
                return _inum;
            }
            set
            {
                _inum = value;
            }
        }

        public string idt
        {
            get
            {
                return _idt;
            }
            set
            {
                _idt = value;
            }
        }

        public double val
        {
            get
            {
                return _val;
            }
            set
            {
                _val = value;
            }
        }

        public string pos
        {
            get
            {
                return _pos;
            }
            set
            {
                _pos = value;
            }
        }

        public string sply_ty
        {
            get
            {
                return _splyTy;
            }
            set
            {
                _splyTy = value;
            }
        }

        /// <summary>
        /// Like the other list properties, the getter returns the stored reference, so adding items
        /// through itms changes this invoice in place without touching chksum or val.
        /// </summary>
        public System.Collections.Generic.List<GSTR2_B2burItm> itms
        {
            get
            {
                return _itms;
            }
            set
            {
                _itms = value;
            }
        }
    }
}
