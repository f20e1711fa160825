/*
 * Holds one invoice in GSTR5_B2cl.inv, with line items in itms, each a GSTR5_Itm pairing num and a
 * GSTR5_ItmDet. It lacks the flag, updby, cflag, opd and pos fields that GSTR5_B2BInv carries. The
 * properties are plain stores with no checks. A new instance has null strings, val 0 and null
 * itms, and val is not summed from the items.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR5
{
    public class GSTR5_Inv
    {
        #region  PRIVATE VARIABLES

        /// <summary>
        /// idt and diff_percent are strings, so any date or number parsing of them happens outside
        /// this class.
        /// </summary>
        private string m_chksum, m_inum, m_idt, m_diff_percent;
        private double m_val;
        private List<GSTR5_Itm> m_itms;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_Inv()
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
        /// Returns the stored list itself, so edits through it reach this invoice. It is null until
        /// a list is assigned.
        /// </summary>
        public List<GSTR5_Itm> itms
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
