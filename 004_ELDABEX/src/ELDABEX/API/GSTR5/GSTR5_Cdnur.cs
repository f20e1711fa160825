/*
 * Holds one note record whose items sit in itms as GSTR5_CdnurItm entries, each pairing num with a
 * GSTR5_CdnurItmDet. Unlike GSTR5_CdnNt, it has no flag, updby, cflag or opd fields, and no ctin
 * field of its own. The properties are plain stores with no checks. A new instance has null
 * strings, null itms and zero doubles.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR5
{
    public class GSTR5_Cdnur
    {
        #region  PRIVATE VARIABLES

        /// <summary>
        /// The note and invoice fields are strings, so nt_dt and idt are not parsed or checked
        /// here.
        /// </summary>
        private string m_chksum, m_ntty, m_nt_num, m_nt_dt, m_inum, m_rsn, m_idt;
        /// <summary>
        /// diff_percent is a double here, while GSTR5_B2BInv, GSTR5_B2cs, GSTR5_CdnNt, GSTR5_ImpG
        /// and GSTR5_Inv keep it as a string. Copying a value between them needs a conversion, for
        /// example the string "0.65" parsed to 0.65. An unset value reads 0 here but null in those
        /// classes.
        /// </summary>
        private double m_val, m_diff_percent;
        private List<GSTR5_CdnurItm> m_itms;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_Cdnur()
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

        public string ntty
        {
            get
            {
                return m_ntty;
            }
            set
            {
                m_ntty = value;
            }
        }

        public string nt_num
        {
            get
            {
                return m_nt_num;
            }
            set
            {
                m_nt_num = value;
            }
        }

        public string nt_dt
        {
            get
            {
                return m_nt_dt;
            }
            set
            {
                m_nt_dt = value;
            }
        }

        public string inum
        {
            get
            {
                return m_inum;
            }
            set
            {
                m_inum = value;
            }
        }

        public string rsn
        {
            get
            {
                return m_rsn;
            }
            set
            {
                m_rsn = value;
            }
        }

        public string idt
        {
            get
            {
                return m_idt;
            }
            set
            {
                m_idt = value;
            }
        }

        public double val
        {
            get
            {
                return m_val;
            }
            set
            {
                m_val = value;
            }
        }

        public double diff_percent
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
        /// Returns the stored list reference, not a copy. It is null until a list is set.
        /// </summary>
        public List<GSTR5_CdnurItm> itms
        {
            get
            {
                return m_itms;
            }
            set
            {
                m_itms = value;
            }
        }
        #endregion

    }

}
