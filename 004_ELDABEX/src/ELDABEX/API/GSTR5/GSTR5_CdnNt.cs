/*
 * Holds one note record inside GSTR5_Cdn.nt. Its items sit in itms as GSTR5_CdnItm entries, each
 * carrying a num and a GSTR5_CdnItmDet. It has the same four string fields as GSTR5_B2BInv, plus
 * note fields and the inum and idt names the invoice classes also use. Every property is a direct
 * get and set of its m_ field, so no field is checked or computed. A new instance has null
 * strings, null itms and val 0.
 */
using System.Collections.Generic;
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_CdnNt
    {
        #region  PRIVATE VARIABLES

        /// <summary>
        /// These four strings have the same names and string type as on GSTR5_B2BInv, so code
        /// handling both classes can treat them alike.
        /// </summary>
        private string m_flag, m_updby, m_cflag, m_chksum;
        /// <summary>
        /// Every field on this line is a string, including the dates nt_dt and idt and the value
        /// diff_percent, so parsing and format checks fall to the caller. inum and idt sit next to
        /// the note's own nt_num and nt_dt under the same names the invoice classes use.
        /// </summary>
        private string m_ntty, m_nt_num, m_nt_dt, m_inum, m_opd, m_rsn, m_idt, m_diff_percent;
        /// <summary>
        /// val defaults to 0 and is independent of the items, so setting or editing itms does not
        /// update it.
        /// </summary>
        private double m_val;
        private List<GSTR5_CdnItm> m_itms;
       

        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_CdnNt()
        {
        }

        #endregion

        #region PROPERTIES

        public string flag
        {
            get
            {
                return m_flag;
            }
            set
            {
                m_flag = value;
            }
        }

        public string updby
        {
            get
            {
                return m_updby;
            }
            set
            {
                m_updby = value;
            }
        }
        public string cflag
        {
            get
            {
                return m_cflag;
            }
            set
            {
                m_cflag = value;
            }
        }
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

        public string opd
        {
            get
            {
                return m_opd;
            }
            set
            {
                m_opd = value;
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
        /// The getter returns the stored list itself, so additions through it change this note. It
        /// is null until assigned, and iterating it then throws a NullReferenceException.
        /// </summary>
        public List<GSTR5_CdnItm> itms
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
