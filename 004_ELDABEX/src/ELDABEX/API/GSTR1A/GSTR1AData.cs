/*
 * Defines two parallel object trees for GSTR1A data. GSTR1AB2BInvoiceData groups invoice entries
 * (GSTR1AB2BInvoiceDatam) under a ctin and cfs; each entry holds GSTR1AB2BItems, and each item
 * points to one GSTR1AB2BItemsDetails. GSTR1AB2BAInvoiceData follows the same shape through
 * GSTR1AB2BAInvoiceDetails, GSTR1AB2BAItems and GSTR1AB2BAItemsDetails, and adds oinum and oidt to
 * each entry. Every property is a plain get/set over a private field, with no constructor,
 * validation or shared state, so lists and nested objects are null and numbers are 0 until a
 * caller or deserializer fills them.
 */
using System.Collections.Generic;
namespace ELDABEX.API.GSTR1A
{
    /// <summary>
    /// Top level of the B2B tree; GSTR1ATotal.b2b holds a list of these. The property names are
    /// lowercase and serve as the keys for a name-based serializer, so renaming one changes the key
    /// it writes and stops incoming data from binding to it.
    /// </summary>
    public class GSTR1AB2BInvoiceData
    {
        #region Private Variable

        private string _ctin;
        private string _cfs;
        /// <summary>
        /// Null until assigned, because no constructor creates it, so code that appends entries
        /// must first set inv to a new list. The setter stores the caller's list reference, so
        /// later changes to that list show through inv.
        /// </summary>
        private List<GSTR1AB2BInvoiceDatam> _inv;
        private string _error_msg;
        private string _error_cd;
        #endregion
        #region Public Variable

        public string ctin
        {
            set
            {
                _ctin = value;
            }
            get
            {
                return _ctin;
            }
        }
        public string cfs
        {
            set
            {
                _cfs = value;
            }
            get
            {
                return _cfs;
            }
        }
        public List<GSTR1AB2BInvoiceDatam> inv
        {
            set
            {
                _inv = value;
            }
            get
            {
                return _inv;
            }
        }
        public string error_msg
        {
            set
            {
                _error_msg = value;
            }
            get
            {
                return _error_msg;
            }
        }
        public string error_cd
        {
            set
            {
                _error_cd = value;
            }
            get
            {
                return _error_cd;
            }
        }
        # endregion
    }

    /// <summary>
    /// One invoice entry in GSTR1AB2BInvoiceData.inv; its items live in itms, and each item carries
    /// one GSTR1AB2BItemsDetails. It has no oinum or oidt, and it is unrelated to
    /// GSTR1AB2BAInvoiceDetails as a type, so moving data between the two means copying each
    /// property by hand.
    /// </summary>
    public class GSTR1AB2BInvoiceDatam
    {
        #region Private Variable

        private string _flag;
        private string _chksum;
        /// <summary>
        /// inum and idt are plain strings, so no number or date format is checked here; any parsing
        /// or validation has to happen in the calling code.
        /// </summary>
        private string _inum;
        private string _idt;
        /// <summary>
        /// Stored as a double, so values use binary floating point: 0.1 + 0.2 gives
        /// 0.30000000000000004. Totals that are summed across entries or compared for equality can
        /// differ from decimal arithmetic by small fractions, so round them before comparing.
        /// </summary>
        private double _val;
        private string _pos;
        private string _rchrg;
        private string _inv_typ;
        /// <summary>
        /// Null until assigned, like every list in these trees; the setter keeps the given
        /// reference without copying it.
        /// </summary>
        private List<GSTR1AB2BItems> _itms;
        private string _updby;
        #endregion
        #region Public Variable

        public string flag
        {
            set
            {
                _flag = value;
            }
            get
            {
                return _flag;
            }
        }
        public string chksum
        {
            set
            {
                _chksum = value;
            }
            get
            {
                return _chksum;
            }
        }
        public string inum
        {
            set
            {
                _inum = value;
            }
            get
            {
                return _inum;
            }
        }
        public string idt
        {
            set
            {
                _idt = value;
            }
            get
            {
                return _idt;
            }
        }
        public double val
        {
            set
            {
                _val = value;
            }
            get
            {
                return _val;
            }
        }
        public string pos
        {
            set
            {
                _pos = value;
            }
            get
            {
                return _pos;
            }
        }
        public string rchrg
        {
            set
            {
                _rchrg = value;
            }
            get
            {
                return _rchrg;
            }
        }
        public string inv_typ
        {
            set
            {
                _inv_typ = value;
            }
            get
            {
                return _inv_typ;
            }
        }
        public List<GSTR1AB2BItems> itms
        {
            set
            {
                _itms = value;
            }
            get
            {
                return _itms;
            }
        }
        public string updby
        {
            set
            {
                _updby = value;
            }
            get
            {
                return _updby;

            }
        }
        /// <summary>
        /// _cflag and _opd are declared here, after the other properties and outside the Private
        /// Variable region; this placement does not change behaviour, and both default to null like
        /// the other fields.
        /// </summary>
        private string _cflag;
        public string cflag
        {
            set
            {
                _cflag = value;
            }
            get
            {
                return _cflag;
            }
        }
        private string _opd;
        public string opd
        {
            set
            {
                _opd = value;
            }
            get
            {
                return _opd;
            }
        }

        #endregion

    }
    /// <summary>
    /// Links an int num to one GSTR1AB2BItemsDetails. num is not checked for range or uniqueness
    /// within itms, so two items with the same num are both kept.
    /// </summary>
    public class GSTR1AB2BItems
    {
        #region Private Variable
        private int _num;

        /// <summary>
        /// Null until assigned, so reading itm_det.txval on an item built without details throws
        /// NullReferenceException.
        /// </summary>
        private GSTR1AB2BItemsDetails _itm_det;
        #endregion
        #region Public Variable
        public int num
        {
            set
            {
                _num = value;
            }
            get
            {
                return _num;
            }
        }

        public GSTR1AB2BItemsDetails itm_det
        {
            set
            {
                _itm_det = value;
            }
            get
            {
                return _itm_det;
            }
        }
        #endregion
    }
    /// <summary>
    /// Six independent double values for one item, each 0.0 until set. No property is computed from
    /// another, so any relation between rt and the other values must be kept by the code that fills
    /// them. Because double is not nullable, a value of 0 looks the same here as a value that was
    /// never supplied.
    /// </summary>
    public class GSTR1AB2BItemsDetails
    {
        #region Private Variable
        private double _txval;
        private double _rt;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        #endregion
        #region Public varibale
        public double txval
        {
            set
            {
                _txval = value;
            }
            get
            {
                return _txval;
            }

        }
        public double rt
        {
            set
            {
                _rt = value;
            }
            get
            {
                return _rt;
            }

        }
        public double iamt
        {
            set
            {
                _iamt = value;
            }
            get
            {
                return _iamt;
            }

        }
        public double camt
        {
            set
            {
                _camt = value;
            }
            get
            {
                return _camt;
            }

        }
        public double samt
        {
            set
            {
                _samt = value;
            }
            get
            {
                return _samt;
            }

        }
        public double csamt
        {
            set
            {
                _csamt = value;
            }
            get
            {
                return _csamt;
            }

        }
        #endregion

    }
    /// <summary>
    /// Top level of the B2BA tree, held in GSTR1ATotal.b2ba. It has the same shape as
    /// GSTR1AB2BInvoiceData, except that inv holds GSTR1AB2BAInvoiceDetails, so lists of the two
    /// types cannot be assigned to each other.
    /// </summary>
    public class GSTR1AB2BAInvoiceData
    {
        #region Private Variable
        private string _ctin;
        private string _cfs;
        /// <summary>
        /// Null until assigned; the setter stores the given list reference.
        /// </summary>
        private List<GSTR1AB2BAInvoiceDetails> _inv;
        private string _error_msg;
        private string _error_cd;
        #endregion
        #region Public Variable

        public string ctin
        {
            set
            {
                _ctin = value;
            }
            get
            {
                return _ctin;
            }

        }
        public string cfs
        {
            set
            {
                _cfs = value;
            }
            get
            {
                return _cfs;
            }

        }
        public List<GSTR1AB2BAInvoiceDetails> inv
        {
            set
            {
                _inv = value;
            }
            get
            {
                return _inv;
            }

        }
        public string error_msg
        {
            set
            {
                _error_msg = value;
            }
            get
            {
                return _error_msg;
            }

        }
        public string error_cd
        {
            set
            {
                _error_cd = value;
            }
            get
            {
                return _error_cd;
            }

        }

        # endregion
    }
    /// <summary>
    /// One invoice entry in GSTR1AB2BAInvoiceData.inv. It carries every field of
    /// GSTR1AB2BInvoiceDatam plus oinum and oidt, and here cflag and opd are declared together with
    /// the other private fields.
    /// </summary>
    public class GSTR1AB2BAInvoiceDetails
    {
        #region Private Variable
        private string _chksum;
        private string _flag;
        /// <summary>
        /// oinum and oidt sit next to inum and idt as separate strings; nothing here links the two
        /// pairs or checks that either pair is filled.
        /// </summary>
        private string _oinum;
        private string _oidt;
        private string _inum;
        private string _idt;
        /// <summary>
        /// A double, like GSTR1AB2BInvoiceDatam.val, with the same floating-point rounding when
        /// values are summed or compared.
        /// </summary>
        private double _val;
        private string _pos;
        private string _rchrg;
        private string _inv_typ;
        /// <summary>
        /// Holds GSTR1AB2BAItems, not GSTR1AB2BItems. Even though both item types have the same
        /// members, a List&lt;GSTR1AB2BItems&gt; cannot be assigned here, and each item has to be
        /// rebuilt.
        /// </summary>
        private List<GSTR1AB2BAItems> _itms;
        private string _updby;
        private string _cflag;
        private string _opd;
        #endregion
        #region Public Variable

        public string chksum
        {
            set
            {
                _chksum = value;
            }
            get
            {
                return _chksum;
            }

        }
        public string flag
        {
            set
            {
                _flag = value;
            }
            get
            {
                return _flag;
            }
        }
        public string oinum
        {
            set
            {
                _oinum = value;
            }
            get
            {
                return _oinum;
            }

        }
        public string oidt
        {
            set
            {
                _oidt = value;
            }
            get
            {
                return _oidt;
            }

        }
        public string inum
        {
            set
            {
                _inum = value;
            }
            get
            {
                return _inum;
            }

        }
        public string idt
        {
            set
            {
                _idt = value;
            }
            get
            {
                return _idt;
            }

        }
        public double val
        {
            set
            {
                _val = value;
            }
            get
            {
                return _val;
            }

        }
        public string pos
        {
            set
            {
                _pos = value;
            }
            get
            {
                return _pos;
            }

        }
        public string rchrg
        {
            set
            {
                _rchrg = value;
            }
            get
            {
                return _rchrg;
            }

        }
        public string inv_typ
        {
            set
            {
                _inv_typ = value;
            }
            get
            {
                return _inv_typ;
            }

        }
        public List<GSTR1AB2BAItems> itms
        {
            set
            {
                _itms = value;
            }
            get
            {
                return _itms;
            }

        }
        public string updby
        {
            set
            {
                _updby = value;
            }
            get
            {
                return _updby;
            }

        }
        public string cflag
        {
            set
            {
                _cflag = value;
            }
            get
            {
                return _cflag;
            }

        }
        public string opd
        {
            set
            {
                _opd = value;
            }
            get
            {
                return _opd;
            }

        }
        # endregion
    }
    /// <summary>
    /// Same layout as GSTR1AB2BItems, but its itm_det is a GSTR1AB2BAItemsDetails; num is not
    /// checked for range or uniqueness either.
    /// </summary>
    public class GSTR1AB2BAItems
    {
        #region Private Variable
        private int _num;
        /// <summary>
        /// Null until assigned, so reading members of itm_det on a new item throws.
        /// </summary>
        private GSTR1AB2BAItemsDetails _itm_det;

        #endregion
        #region Public Variable
        public int num
        {
            set
            {
                _num = value;
            }
            get
            {
                return _num;
            }
        }
        public GSTR1AB2BAItemsDetails itm_det
        {
            set
            {
                _itm_det = value;
            }
            get
            {
                return _itm_det;
            }
        }
        #endregion
    }
    /// <summary>
    /// Same members as GSTR1AB2BItemsDetails: six independent doubles, declared without regions. A
    /// zero here cannot be told apart from a value that was never set.
    /// </summary>
    public class GSTR1AB2BAItemsDetails
    {
        private double _txval;
        private double _rt;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        public double txval
        {
            set
            {
                _txval = value;
            }
            get
            {
                return _txval;
            }

        }
        public double rt
        {
            set
            {
                _rt = value;
            }
            get
            {
                return _rt;
            }

        }
        public double iamt
        {
            set
            {
                _iamt = value;
            }
            get
            {
                return _iamt;
            }

        }
        public double camt
        {
            set
            {
                _camt = value;
            }
            get
            {
                return _camt;
            }

        }
        public double samt
        {
            set
            {
                _samt = value;
            }
            get
            {
                return _samt;
            }

        }
        public double csamt
        {
            set
            {
                _csamt = value;
            }
            get
            {
                return _csamt;
            }

        }
    }
}
