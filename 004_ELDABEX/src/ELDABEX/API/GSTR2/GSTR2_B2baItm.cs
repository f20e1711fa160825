/*
 * Groups values in three plain mutable objects. GSTR2_B2baItm holds an int num and references to
 * one GSTR2_B2baItmDet and one GSTR2_B2baItc. GSTR2_B2baItmDet holds two strings and ten doubles,
 * and GSTR2_B2baItc holds eight doubles and a string. No member computes, checks or links values,
 * since every property only reads and writes its own private field. Any relation between the
 * fields is left to the code that fills them, and no constructor creates the nested objects.
 */
namespace ELDABEX.API.GSTR2
{
    /// <summary>
    /// Each double property starts at 0 and each string at null, because the empty constructor sets
    /// nothing, so a 0 read back cannot be told apart from a value never assigned.
    /// </summary>
    public class GSTR2_B2baItmDet
    {
        private string _ty;
        private string _hsnSc;
        /// <summary>
        /// Amounts are stored as binary doubles, so decimal values are not exact: 0.1 + 0.2 stored
        /// here reads back as 0.30000000000000004, not 0.3, and totals built from these fields may
        /// need rounding before they are compared.
        /// </summary>
        private double _txval;
        private double _irt;
        private double _iamt;
        private double _crt;
        private double _camt;
        private double _srt;
        private double _samt;
        private double _csrt;
        private double _csamt;

        public GSTR2_B2baItmDet()
        {
        }

        /// <summary>
        /// No setter here validates its input, so negative numbers, NaN or an empty string are
        /// stored just as given.
        /// </summary>
        public string ty
        {
            get
            {
                return this._ty;
            }
            set
            {
                this._ty = value;
            }
        }

        public string hsn_sc
        {
            get
            {
                return this._hsnSc;
            }
            set
            {
                this._hsnSc = value;
            }
        }

        public double txval
        {
            get
            {
                return this._txval;
            }
            set
            {
                this._txval = value;
            }
        }

        public double irt
        {
            get
            {
                return this._irt;
            }
            set
            {
                this._irt = value;
            }
        }

        public double iamt
        {
            get
            {
                return this._iamt;
            }
            set
            {
                this._iamt = value;
            }
        }

        public double crt
        {
            get
            {
                return this._crt;
            }
            set
            {
                this._crt = value;
            }
        }

        public double camt
        {
            get
            {
                return this._camt;
            }
            set
            {
                this._camt = value;
            }
        }

        public double srt
        {
            get
            {
                return this._srt;
            }
            set
            {
                this._srt = value;
            }
        }

        public double samt
        {
            get
            {
                return this._samt;
            }
            set
            {
                this._samt = value;
            }
        }

        public double csrt
        {
            get
            {
                return this._csrt;
            }
            set
            {
                this._csrt = value;
            }
        }

        public double csamt
        {
            get
            {
                return this._csamt;
            }
            set
            {
                this._csamt = value;
            }
        }
    }

    /// <summary>
    /// Keeps eight doubles and the string elg with no link to each other or to GSTR2_B2baItmDet,
    /// and nothing here checks that any pair of these amounts agrees.
    /// </summary>
    public class GSTR2_B2baItc
    {
        private double _txI;
        private double _txS;
        private double _txC;
        private double _txCs;
        private double _tcC;
        private double _tcI;
        private double _tcS;
        private double _tcCs;
        private string _elg;

        public GSTR2_B2baItc()
        {
        }

        public double tx_i
        {
            get
            {
                return this._txI;
            }
            set
            {
                this._txI = value;
            }
        }

        public double tx_s
        {
            get
            {
                return this._txS;
            }
            set
            {
                this._txS = value;
            }
        }

        public double tx_c
        {
            get
            {
                return this._txC;
            }
            set
            {
                this._txC = value;
            }
        }

        public double tx_cs
        {
            get
            {
                return this._txCs;
            }
            set
            {
                this._txCs = value;
            }
        }

        public double tc_c
        {
            get
            {
                return this._tcC;
            }
            set
            {
                this._tcC = value;
            }
        }

        public double tc_i
        {
            get
            {
                return this._tcI;
            }
            set
            {
                this._tcI = value;
            }
        }

        public double tc_s
        {
            get
            {
                return this._tcS;
            }
            set
            {
                this._tcS = value;
            }
        }

        public double tc_cs
        {
            get
            {
                return this._tcCs;
            }
            set
            {
                this._tcCs = value;
            }
        }

        public string elg
        {
            get
            {
                return this._elg;
            }
            set
            {
                this._elg = value;
            }
        }
    }

    /// <summary>
    /// Ties a number to one GSTR2_B2baItmDet and one GSTR2_B2baItc. Because the setters store
    /// references, one nested instance can be shared by several items, and a change to it shows in
    /// all of them.
    /// </summary>
    public class GSTR2_B2baItm
    {
        private int _num;
        private GSTR2_B2baItmDet _itmDet;
        private GSTR2_B2baItc _itc;

        /// <summary>
        /// Leaves itm_det and itc null, so reading itm_det.txval on a fresh item throws
        /// NullReferenceException until both are assigned.
        /// </summary>
        public GSTR2_B2baItm()
        {
        }

        /// <summary>
        /// num is an int that defaults to 0, and nothing here keeps it unique or ordered among
        /// items.
        /// </summary>
        public int num
        {
            get
            {
                return this._num;
            }
            set
            {
                this._num = value;
            }
        }

        public GSTR2_B2baItmDet itm_det
        {
            get
            {
                return this._itmDet;
            }
            // Stores the caller's reference, not a copy, so later changes made through that object
            // are seen here too.
            set
            {
                this._itmDet = value;
            }
        }

        public GSTR2_B2baItc itc
        {
            get
            {
                return this._itc;
            }
            set
            {
                this._itc = value;
            }
        }
    }
}
