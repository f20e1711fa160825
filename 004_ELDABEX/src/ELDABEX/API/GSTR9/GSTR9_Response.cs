/*
 * Holds the amounts of four GSTR9 response tables as plain mutable objects with get/set properties
 * and no other logic. Each of the four table containers (Table10, Table14, Table15, Table16) keeps
 * a chksum string plus references to smaller part objects, and each part type holds only double
 * amounts. Data flows one way: a caller or a name-matching serializer creates the objects and
 * assigns properties, and readers then walk from a table to its parts. There are no constructors,
 * no shared or static state and no required call order, but every part reference stays null until
 * assigned.
 */
namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Five double amounts. Each starts at 0.0, so an amount that was never set reads the same as a
    /// real zero. DeemedSupp and NotReturned have the same five members, but they are separate
    /// types and an instance of one cannot be assigned where another is expected.
    /// </summary>
    public class GSTR9_RECORDS_TotalTurnover
    {
        /// <summary>
        /// Backing fields for the properties below. The accessors pass values through unchanged,
        /// with no rounding or scaling.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

        /// <summary>
        /// The setter stores any double, including negatives, NaN and infinity, with no check.
        /// Because amounts are binary doubles, sums are not exact: 0.1 + 0.2 gives
        /// 0.30000000000000004, so totals built from these fields need rounding before they are
        /// compared for equality.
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
    //Table 10 n
    public class GSTR9_RECORDS_Table10
    {
        /// <summary>
        /// Reference fields start as null. Unlike the double parts, a missing chksum or part is
        /// visible as null rather than as zero.
        /// </summary>
        private string _chksum;
        /// <summary>
        /// Each part stays null until its property is assigned, so reading table.dbn_amd.something
        /// on a freshly created Table10 throws NullReferenceException. Any reader must check for
        /// null first.
        /// </summary>
        private GSTR9_RECORDS_DbnAmd _dbnAmd;
        private GSTR9_RECORDS_CdnAmd _cdnAmd;
        private GSTR9_RECORDS_ItcRvsl _itcRvsl;
        private GSTR9_RECORDS_ItcAvaild _itcAvaild;
        private GSTR9_RECORDS_TotalTurnover _totalTurnover;
        /// <summary>
        /// The checksum is only stored and returned. Nothing in these classes computes or compares
        /// it, so changing any amount leaves chksum as it was.
        /// </summary>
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
        /// The public names are snake_case while the fields are camelCase. A serializer that maps
        /// by public property name sees dbn_amd, not _dbnAmd, so renaming a property changes which
        /// key it reads and writes.
        /// </summary>
        public GSTR9_RECORDS_DbnAmd dbn_amd
        {
            get
            {
                return _dbnAmd;
            }
            set
            {
                _dbnAmd = value;
            }
        }
        public GSTR9_RECORDS_CdnAmd cdn_amd
        {
            get
            {
                return _cdnAmd;
            }
            set
            {
                _cdnAmd = value;
            }
        }
        public GSTR9_RECORDS_ItcRvsl itc_rvsl
        {
            get
            {
                return _itcRvsl;
            }
            set
            {
                _itcRvsl = value;
            }
        }
        public GSTR9_RECORDS_ItcAvaild itc_availd
        {
            get
            {
                return _itcAvaild;
            }
            set
            {
                _itcAvaild = value;
            }
        }
        /// <summary>
        /// The getter returns the stored reference itself, not a copy. Setting txval on the
        /// returned object changes this table's data directly, and two tables given the same
        /// TotalTurnover instance share every change.
        /// </summary>
        public GSTR9_RECORDS_TotalTurnover total_turnover
        {
            get
            {
                return _totalTurnover;
            }
            set
            {
                _totalTurnover = value;
            }
        }
    }
    //Table 14
    public class GSTR9_RECORDS_Iamt2
    {
        /// <summary>
        /// Holds txpyble and txpaid as two independent doubles. Any difference between them, such
        /// as 500.0 minus 450.0 giving 50.0, is left to callers, because nothing here derives one
        /// value from the other.
        /// </summary>
        private double _txpyble;
        private double _txpaid;

        public double txpyble
        {
            get
            {
                return _txpyble;
            }
            set
            {
                _txpyble = value;
            }
        }
        public double txpaid
        {
            get
            {
                return _txpaid;
            }
            set
            {
                _txpaid = value;
            }
        }
    }
    /// <summary>
    /// Same two members as Iamt2, but a distinct type. Passing an Iamt2 to Table14.camt fails at
    /// compile time, which keeps each slot in Table14 tied to its own type.
    /// </summary>
    public class GSTR9_RECORDS_Camt2
    {
        private double _txpyble;
        private double _txpaid;

        public double txpyble
        {
            get
            {
                return _txpyble;
            }
            set
            {
                _txpyble = value;
            }
        }
        public double txpaid
        {
            get
            {
                return _txpaid;
            }
            set
            {
                _txpaid = value;
            }
        }
    }
    /// <summary>
    /// Another two-double pair with the same shape as Iamt2 and Camt2. It is held by Table14.samt.
    /// </summary>
    public class GSTR9_RECORDS_Samt2
    {
        private double _txpyble;
        private double _txpaid;

        public double txpyble
        {
            get
            {
                return _txpyble;
            }
            set
            {
                _txpyble = value;
            }
        }
        public double txpaid
        {
            get
            {
                return _txpaid;
            }
            set
            {
                _txpaid = value;
            }
        }
    }
    /// <summary>
    /// Same two-double shape, held by Table14.csamt. Both values default to 0.0 when absent.
    /// </summary>
    public class GSTR9_RECORDS_Csamt2
    {
        private double _txpyble;
        private double _txpaid;

        public double txpyble
        {
            get
            {
                return _txpyble;
            }
            set
            {
                _txpyble = value;
            }
        }
        public double txpaid
        {
            get
            {
                return _txpaid;
            }
            set
            {
                _txpaid = value;
            }
        }
    }
    /// <summary>
    /// Same two-double shape, held by Table14.intr. This lets Table14 carry a fifth pair beside the
    /// four amount pairs.
    /// </summary>
    public class GSTR9_RECORDS_Intr2
    {
        private double _txpyble;
        private double _txpaid;

        public double txpyble
        {
            get
            {
                return _txpyble;
            }
            set
            {
                _txpyble = value;
            }
        }
        public double txpaid
        {
            get
            {
                return _txpaid;
            }
            set
            {
                _txpaid = value;
            }
        }
    }
    //Table 14 n
    public class GSTR9_RECORDS_Table14
    {
        /// <summary>
        /// Table14 groups a chksum with five pair objects. Each pair is null until assigned, and
        /// each slot accepts only its own pair type.
        /// </summary>
        private string _chksum;
        private GSTR9_RECORDS_Iamt2 _iamt;
        private GSTR9_RECORDS_Camt2 _camt;
        private GSTR9_RECORDS_Samt2 _samt;
        private GSTR9_RECORDS_Csamt2 _csamt;
        private GSTR9_RECORDS_Intr2 _intr;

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
        /// In this class iamt is an object holding txpyble and txpaid. In TotalTurnover, iamt is a
        /// plain double. Code that matches members by name across these classes must therefore
        /// allow for the two different types.
        /// </summary>
        public GSTR9_RECORDS_Iamt2 iamt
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
        public GSTR9_RECORDS_Camt2 camt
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
        public GSTR9_RECORDS_Samt2 samt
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
        public GSTR9_RECORDS_Csamt2 csamt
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
        /// A fifth pair alongside the four amount pairs. It follows the same null-until-set rule as
        /// the others.
        /// </summary>
        public GSTR9_RECORDS_Intr2 intr
        {
            get
            {
                return _intr;
            }
            set
            {
                _intr = value;
            }
        }
    }
    //Table 15 n
    public class GSTR9_RECORDS_RfdClmd
    {
        /// <summary>
        /// Four doubles with no txval. The same shape is repeated in RfdSanc, RfdRejt and RfdPend
        /// as separate types.
        /// </summary>
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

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
    /// Same four doubles as RfdClmd. It is held by Table15.rfd_sanc.
    /// </summary>
    public class GSTR9_RECORDS_RfdSanc
    {
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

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
    /// Same four doubles as RfdClmd. It is held by Table15.rfd_rejt.
    /// </summary>
    public class GSTR9_RECORDS_RfdRejt
    {
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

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
    /// Same four doubles as RfdClmd. It is held by Table15.rfd_pend.
    /// </summary>
    public class GSTR9_RECORDS_RfdPend
    {
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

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
    /// Seven doubles: the four amounts of the Rfd types plus intr, fee and pen. TaxPaid and
    /// DmndPend repeat this shape as distinct types.
    /// </summary>
    public class GSTR9_RECORDS_TaxDmnd
    {
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        private double _intr;
        private double _fee;
        private double _pen;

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
        public double intr
        {
            get
            {
                return _intr;
            }
            set
            {
                _intr = value;
            }
        }
        public double fee
        {
            get
            {
                return _fee;
            }
            set
            {
                _fee = value;
            }
        }
        public double pen
        {
            get
            {
                return _pen;
            }
            set
            {
                _pen = value;
            }
        }
    }
    /// <summary>
    /// Same seven doubles as TaxDmnd. Setting a value here never changes TaxDmnd or DmndPend,
    /// because each is its own object with its own fields.
    /// </summary>
    public class GSTR9_RECORDS_TaxPaid
    {
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        private double _intr;
        private double _fee;
        private double _pen;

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
        public double intr
        {
            get
            {
                return _intr;
            }
            set
            {
                _intr = value;
            }
        }
        public double fee
        {
            get
            {
                return _fee;
            }
            set
            {
                _fee = value;
            }
        }
        public double pen
        {
            get
            {
                return _pen;
            }
            set
            {
                _pen = value;
            }
        }
    }
    /// <summary>
    /// Same seven doubles as TaxDmnd. Its values are only what a caller assigns, since nothing
    /// computes them from the other two objects.
    /// </summary>
    public class GSTR9_RECORDS_DmndPend
    {
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        private double _intr;
        private double _fee;
        private double _pen;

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
        public double intr
        {
            get
            {
                return _intr;
            }
            set
            {
                _intr = value;
            }
        }
        public double fee
        {
            get
            {
                return _fee;
            }
            set
            {
                _fee = value;
            }
        }
        public double pen
        {
            get
            {
                return _pen;
            }
            set
            {
                _pen = value;
            }
        }
    }
    //Table 15 n
    public class GSTR9_RECORDS_Table15
    {
        /// <summary>
        /// Table15 holds a chksum and seven parts: four four-double objects and three seven-double
        /// objects. All parts are null until assigned.
        /// </summary>
        private string _chksum;
        private GSTR9_RECORDS_RfdClmd _rfdClmd;
        private GSTR9_RECORDS_RfdSanc _rfdSanc;
        private GSTR9_RECORDS_RfdRejt _rfdRejt;
        private GSTR9_RECORDS_RfdPend _rfdPend;
        private GSTR9_RECORDS_TaxDmnd _taxDmnd;
        private GSTR9_RECORDS_TaxPaid _taxPaid;
        private GSTR9_RECORDS_DmndPend _dmndPend;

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
        /// Returns the stored object by reference, as every part property in these classes does, so
        /// edits through it reach this table.
        /// </summary>
        public GSTR9_RECORDS_RfdClmd rfd_clmd
        {
            get
            {
                return _rfdClmd;
            }
            set
            {
                _rfdClmd = value;
            }
        }
        public GSTR9_RECORDS_RfdSanc rfd_sanc
        {
            get
            {
                return _rfdSanc;
            }
            set
            {
                _rfdSanc = value;
            }
        }
        public GSTR9_RECORDS_RfdRejt rfd_rejt
        {
            get
            {
                return _rfdRejt;
            }
            set
            {
                _rfdRejt = value;
            }
        }
        public GSTR9_RECORDS_RfdPend rfd_pend
        {
            get
            {
                return _rfdPend;
            }
            set
            {
                _rfdPend = value;
            }
        }
        /// <summary>
        /// tax_dmnd, tax_paid and dmnd_pend are independent references. Nothing keeps their values
        /// consistent with one another.
        /// </summary>
        public GSTR9_RECORDS_TaxDmnd tax_dmnd
        {
            get
            {
                return _taxDmnd;
            }
            set
            {
                _taxDmnd = value;
            }
        }
        public GSTR9_RECORDS_TaxPaid tax_paid
        {
            get
            {
                return _taxPaid;
            }
            set
            {
                _taxPaid = value;
            }
        }
        public GSTR9_RECORDS_DmndPend dmnd_pend
        {
            get
            {
                return _dmndPend;
            }
            set
            {
                _dmndPend = value;
            }
        }
    }
    //Table 16
    public class GSTR9_RECORDS_CompSupp
    {
        /// <summary>
        /// A single double with none of the tax amount fields that the other Table16 parts carry.
        /// It reads 0.0 when unset.
        /// </summary>
        private double _txval;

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
    }
    /// <summary>
    /// Five doubles with the same shape as TotalTurnover, kept as a separate type for the
    /// deemed_supp slot.
    /// </summary>
    public class GSTR9_RECORDS_DeemedSupp
    {
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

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
    /// Five doubles with the same shape as DeemedSupp. The separate type means a DeemedSupp
    /// instance cannot be assigned to not_returned.
    /// </summary>
    public class GSTR9_RECORDS_NotReturned
    {
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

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
    //Table 16 n
    public class GSTR9_RECORDS_Table16
    {
        /// <summary>
        /// Table16 holds a chksum and three parts of two shapes: one single-double object and two
        /// five-double objects. Every part is null until set.
        /// </summary>
        private string _chksum;
        private GSTR9_RECORDS_CompSupp _compSupp;
        private GSTR9_RECORDS_DeemedSupp _deemedSupp;
        private GSTR9_RECORDS_NotReturned _notReturned;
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
        public GSTR9_RECORDS_CompSupp comp_supp
        {
            get
            {
                return _compSupp;
            }
            set
            {
                _compSupp = value;
            }
        }
        public GSTR9_RECORDS_DeemedSupp deemed_supp
        {
            get
            {
                return _deemedSupp;
            }
            set
            {
                _deemedSupp = value;
            }
        }
        /// <summary>
        /// The last part of Table16. A null check is needed before reading its amounts, as with
        /// every part reference in these tables.
        /// </summary>
        public GSTR9_RECORDS_NotReturned not_returned
        {
            get
            {
                return _notReturned;
            }
            set
            {
                _notReturned = value;
            }
        }
    }
}
