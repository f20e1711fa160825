/*
 * Holds one flat row of four strings and six doubles, with no child list, unlike the list-based
 * classes beside it. Each property reads or writes its m_ field directly, so no amount is derived
 * from another. iamt, camt, samt and csamt are not computed from rt and txval, and the caller must
 * set them. A new instance has null strings and zero amounts.
 */
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_B2cs 
    {
        #region  PRIVATE VARIABLES

        /// <summary>
        /// supty and diff_percent are strings, so any parsing or checking of their values happens
        /// outside this class.
        /// </summary>
        private string m_chksum, m_pos, m_supty, m_diff_percent;
        /// <summary>
        /// The six doubles default to 0, so a row built with only txval set reports 0 for every tax
        /// amount. Sums of doubles can show binary rounding: 0.1 + 0.2 reads back as
        /// 0.30000000000000004, so totals built from these values may need rounding before they are
        /// compared.
        /// </summary>
        private double m_rt, m_txval, m_iamt, m_camt, m_samt, m_csamt;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_B2cs()
        {
        }

        #endregion

        #region PROPERTIES

        public string chksum
        {
            get
            {
                return m_chksum;
            }
            set
            {
                m_chksum = value;
            }
        }

        public string pos
        {
            get
            {
                return m_pos;
            }
            set
            {
                m_pos = value;
            }
        }

        public double txval
        {
            get
            {
                return m_txval;
            }
            set
            {
                m_txval = value;
            }
        }

        public string supty
        {
            get
            {
                return m_supty;
            }
            set
            {
                m_supty = value;
            }
        }
        public string diff_percent
        {
            get
            {
                return m_diff_percent;
            }
            set
            {
                m_diff_percent = value;
            }
        }
        /// <summary>
        /// rt is stored as given. Nothing checks it against txval or against the tax amounts that
        /// follow.
        /// </summary>
        public double rt
        {
            get
            {
                return m_rt;
            }
            set
            {
                m_rt = value;
            }
        }

        public double iamt
        {
            get
            {
                return m_iamt;
            }
            set
            {
                m_iamt = value;
            }
        }

        public double csamt
        {
            get
            {
                return m_csamt;
            }
            set
            {
                m_csamt = value;
            }
        }

        public double camt
        {
            get
            {
                return m_camt;
            }
            set
            {
                m_camt = value;
            }
        }

        public double samt
        {
            get
            {
                return m_samt;
            }
            set
            {
                m_samt = value;
            }
        }
        #endregion

    }
}
