/*
 * Holds one record made of boe fields, a port_code, a diff_percent string and a list of
 * GSTR5_ImpGItm rows in itms. Each property simply reads or writes its m_ field, so no value is
 * checked, and boe_val is not summed from the items. A new instance has null strings, boe_num and
 * boe_val at 0, and a null itms list.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR5
{
    public class GSTR5_ImpG
    {
        #region  PRIVATE VARIABLES

        private string m_chksum;
        /// <summary>
        /// boe_num is a long, not a string, so leading zeros in a parsed source value are lost:
        /// "0042" becomes 42. An unset value reads 0.
        /// </summary>
        private long m_boe_num;
        /// <summary>
        /// boe_dt stays a string, so date parsing or format checks happen outside this class.
        /// </summary>
        private string m_boe_dt;
        private double m_boe_val;
        private string m_port_code;
        private string m_diff_percent;
        private List<GSTR5_ImpGItm> m_itms;
       

        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_ImpG()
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

        public long boe_num
        {
            get
            {
                return m_boe_num;
            }
            set
            {
                m_boe_num = value;
            }
        }

        public string boe_dt
        {
            get
            {
                return m_boe_dt;
            }
            set
            {
                m_boe_dt = value;
            }
        }

        public double boe_val
        {
            get
            {
                return m_boe_val;
            }
            set
            {
                m_boe_val = value;
            }
        }

        public string port_code
        {
            get
            {
                return m_port_code;
            }
            set
            {
                m_port_code = value;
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
        /// The getter gives back the stored list itself, so edits through it reach this record. It
        /// stays null until a list is set.
        /// </summary>
        public List<GSTR5_ImpGItm> itms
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
