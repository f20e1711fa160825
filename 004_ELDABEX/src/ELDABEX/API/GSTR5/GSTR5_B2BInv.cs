/*
 * Holds one invoice record reached through GSTR5_B2b.inv: string fields, a double val and a list
 * of GSTR5_B2BItm children in itms. Every property reads or writes its m_ field directly, with no
 * checks, so whatever a caller sets is read back unchanged. Nothing is computed from the items. A
 * new instance has null strings, a null itms list and val 0.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR5
{
     public class GSTR5_B2BInv
    {
        #region  PRIVATE VARIABLES

        /// <summary>
        /// These four strings sit beside the invoice data, and GSTR5_CdnNt declares the same four
        /// names in the same form, so code handling both classes can treat them alike.
        /// </summary>
        private string m_flag, m_updby, m_cflag, m_chksum;
        /// <summary>
        /// inum, idt, opd, pos and diff_percent are all strings, so no date or number parsing or
        /// format check happens here, and a caller that needs idt or diff_percent as a value must
        /// parse it.
        /// </summary>
        private string m_inum, m_idt, m_opd, m_pos, m_diff_percent;
        /// <summary>
        /// val defaults to 0, so an unset value cannot be told apart from a real zero. It is not
        /// updated when itms changes.
        /// </summary>
        private double m_val;
        private List<GSTR5_B2BItm> m_itms;
        

        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_B2BInv()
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
        /// The getter returns the stored list itself, not a copy, so adding to the list got from
        /// itms changes this invoice. It stays null until a list is assigned, and iterating it then
        /// throws a NullReferenceException.
        /// </summary>
        public List<GSTR5_B2BItm> itms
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
