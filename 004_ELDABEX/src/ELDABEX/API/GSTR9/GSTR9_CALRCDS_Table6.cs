/*
 * Plain data holders for several numbered tables: Table6, Table8 and Table9 each carry a chksum
 * string plus references to nested objects, and the nested classes hold only Double amounts. Every
 * property is a bare get/set over its own private field, with no validation, computation or
 * cross-field check, and every constructor is empty. Unassigned nested references stay null and
 * unassigned Double fields stay 0, so code reading a table must null-check each branch and cannot
 * tell a zero amount from one never set.
 */
using System;


namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Groups a checksum with four nested objects; a new instance has all five members null until a
    /// caller or deserializer sets them.
    /// </summary>
    public class GSTR9_CALRCDS_Table6
    {
        #region Members

        private String _checksum;
        private GSTR9_CALRCDS_Itc3b _itc_3b;
        private GSTR9_CALRCDS_Isd _isd;
        private GSTR9_CALRCDS_Tran1 _tran1_b;
        private GSTR9_CALRCDS_Tran2 _tran2_b;

        #endregion

        #region Accessors

        /// <summary>
        /// The public name chksum differs from the field _checksum, so anything that works from
        /// property names, such as reflection or a name-based serializer, sees chksum; renaming the
        /// property changes that external name.
        /// </summary>
        public String chksum { get { return _checksum; } set { _checksum = value; } }
        public GSTR9_CALRCDS_Itc3b itc_3b { get { return _itc_3b; } set { _itc_3b = value; } }
        public GSTR9_CALRCDS_Isd isd { get { return _isd; } set { _isd = value; } }
        /// <summary>
        /// Exposed as tran1 and tran2 although the fields end in _b; callers and reflection see
        /// only the property names.
        /// </summary>
        public GSTR9_CALRCDS_Tran1 tran1 { get { return _tran1_b; } set { _tran1_b = value; } }
        public GSTR9_CALRCDS_Tran2 tran2 { get { return _tran2_b; } set { _tran2_b = value; } }
        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Table6()
        {

        }
        #endregion
    }

    /// <summary>
    /// Four independent Double amounts with no total member; any sum is left to the caller, and
    /// Double stores binary fractions, so a value like 0.1 is held only approximately.
    /// </summary>
    public class GSTR9_CALRCDS_Itc2a
    {
        #region Members

        private Double _iamt;
        private Double _camt;
        private Double _samt;
        private Double _csamt;

        #endregion

        #region Accessors

        public Double iamt { get { return _iamt; } set { _iamt = value; } }
        public Double camt { get { return _camt; } set { _camt = value; } }
        public Double samt { get { return _samt; } set { _samt = value; } }
        public Double csamt { get { return _csamt; } set { _csamt = value; } }
        
        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Itc2a()
        {

        }
        #endregion
    }

    /// <summary>
    /// Same shape as Table6 but with a single nested Itc2a; itc_2a is null on a new instance, so
    /// reading itc_2a.iamt without a check throws NullReferenceException.
    /// </summary>
    public class GSTR9_CALRCDS_Table8
    {
        #region Members

        private String _checksum;
        private GSTR9_CALRCDS_Itc2a _itc_2a;

        #endregion

        #region Accessors

        public String chksum { get { return _checksum; } set { _checksum = value; } }
        public GSTR9_CALRCDS_Itc2a itc_2a { get { return _itc_2a; } set { _itc_2a = value; } }

        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Table8()
        {

        }
        #endregion
    }

    /// <summary>
    /// Five amounts: txpyble, txpaid_cash and three tax_paid_itc_ members with the suffixes iamt,
    /// camt and samt. Nothing here checks that the parts relate to txpyble in any way.
    /// </summary>
    public class GSTR9_CALRCDS_Iamt
    {
        #region Members

        private Double _txpyble;
        private Double _txpaid_cash;
        private Double _tax_paid_itc_iamt;
        private Double _tax_paid_itc_camt;
        private Double _tax_paid_itc_samt;

        #endregion

        #region Accessors

        public Double txpyble { get { return _txpyble; } set { _txpyble = value; } }
        public Double txpaid_cash { get { return _txpaid_cash; } set { _txpaid_cash = value; } }
        public Double tax_paid_itc_iamt { get { return _tax_paid_itc_iamt; } set { _tax_paid_itc_iamt = value; } }
        public Double tax_paid_itc_camt { get { return _tax_paid_itc_camt; } set { _tax_paid_itc_camt = value; } }
        public Double tax_paid_itc_samt { get { return _tax_paid_itc_samt; } set { _tax_paid_itc_samt = value; } }

        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Iamt()
        {

        }
        #endregion
    }

    /// <summary>
    /// Like Iamt but with only the iamt and camt tax_paid_itc_ members; there is no
    /// tax_paid_itc_samt, so code handling these row classes alike must not expect it.
    /// </summary>
    public class GSTR9_CALRCDS_Camt
    {
        #region Members

        private Double _txpyble;
        private Double _txpaid_cash;
        private Double _tax_paid_itc_iamt;
        private Double _tax_paid_itc_camt;

        #endregion

        #region Accessors

        public Double txpyble { get { return _txpyble; } set { _txpyble = value; } }
        public Double txpaid_cash { get { return _txpaid_cash; } set { _txpaid_cash = value; } }
        public Double tax_paid_itc_iamt { get { return _tax_paid_itc_iamt; } set { _tax_paid_itc_iamt = value; } }
        public Double tax_paid_itc_camt { get { return _tax_paid_itc_camt; } set { _tax_paid_itc_camt = value; } }
        

        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Camt()
        {

        }
        #endregion
    }

    /// <summary>
    /// Mirrors Camt with tax_paid_itc_samt in place of tax_paid_itc_camt; both have four Double
    /// members yet are distinct types.
    /// </summary>
    public class GSTR9_CALRCDS_Samt
    {
        #region Members

        private Double _txpyble;
        private Double _txpaid_cash;
        private Double _tax_paid_itc_iamt;
        private Double _tax_paid_itc_samt;

        #endregion

        #region Accessors

        public Double txpyble { get { return _txpyble; } set { _txpyble = value; } }
        public Double txpaid_cash { get { return _txpaid_cash; } set { _txpaid_cash = value; } }
        public Double tax_paid_itc_iamt { get { return _tax_paid_itc_iamt; } set { _tax_paid_itc_iamt = value; } }
        public Double tax_paid_itc_samt { get { return _tax_paid_itc_samt; } set { _tax_paid_itc_samt = value; } }


        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Samt()
        {

        }
        #endregion
    }

    /// <summary>
    /// Three amounts; its only tax_paid_itc_ member carries the csamt suffix.
    /// </summary>
    public class GSTR9_CALRCDS_Csamt
    {
        #region Members

        private Double _txpyble;
        private Double _txpaid_cash;
        private Double _tax_paid_itc_csamt;

        #endregion

        #region Accessors

        public Double txpyble { get { return _txpyble; } set { _txpyble = value; } }
        public Double txpaid_cash { get { return _txpaid_cash; } set { _txpaid_cash = value; } }
        public Double tax_paid_itc_csamt { get { return _tax_paid_itc_csamt; } set { _tax_paid_itc_csamt = value; } }


        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Csamt()
        {

        }
        #endregion
    }

    /// <summary>
    /// Just txpyble and txpaid_cash, the same two members as Fee, yet the two types are separate
    /// and not assignable to each other.
    /// </summary>
    public class GSTR9_CALRCDS_Intr
    {
        #region Members

        private Double _txpyble;
        private Double _txpaid_cash;

        #endregion

        #region Accessors

        public Double txpyble { get { return _txpyble; } set { _txpyble = value; } }
        public Double txpaid_cash { get { return _txpaid_cash; } set { _txpaid_cash = value; } }
        
        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Intr()
        {

        }
        #endregion
    }

    public class GSTR9_CALRCDS_Fee
    {
        #region Members

        private Double _txpyble;
        private Double _txpaid_cash;

        #endregion

        #region Accessors

        public Double txpyble { get { return _txpyble; } set { _txpyble = value; } }
        public Double txpaid_cash { get { return _txpaid_cash; } set { _txpaid_cash = value; } }

        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Fee()
        {

        }
        #endregion
    }

    /// <summary>
    /// Aggregates the six row classes above plus a checksum; each row reference is null until set,
    /// and the rows differ in shape, so walking them generically needs per-type handling.
    /// </summary>
    public class GSTR9_CALRCDS_Table9
    {
        #region Members

        private String _checksum;
        private GSTR9_CALRCDS_Iamt _iamt;
        private GSTR9_CALRCDS_Camt _camt;
        private GSTR9_CALRCDS_Samt _samt;
        private GSTR9_CALRCDS_Csamt _csamt;
        private GSTR9_CALRCDS_Intr _intr;
        private GSTR9_CALRCDS_Fee _fee;
        #endregion

        #region Accessors

        public String chksum { get { return _checksum; } set { _checksum = value; } }
        public GSTR9_CALRCDS_Iamt iamt { get { return _iamt; } set { _iamt = value; } }
        public GSTR9_CALRCDS_Camt camt { get { return _camt; } set { _camt = value; } }
        public GSTR9_CALRCDS_Samt samt { get { return _samt; } set { _samt = value; } }
        public GSTR9_CALRCDS_Csamt csamt { get { return _csamt; } set { _csamt = value; } }
        public GSTR9_CALRCDS_Intr intr { get { return _intr; } set { _intr = value; } }
        public GSTR9_CALRCDS_Fee fee { get { return _fee; } set { _fee = value; } }

        #endregion

        #region Constructor
        public GSTR9_CALRCDS_Table9()
        {

        }
        #endregion
    }
}
