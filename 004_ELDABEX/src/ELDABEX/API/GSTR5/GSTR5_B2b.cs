/*
 * Groups GSTR5_B2BInv records under one ctin and cfs pair, and each record carries its own item
 * list. The properties only store and return values with no checks, and inv is null until a list
 * is assigned.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR5
{
    public class GSTR5_B2b
    {
        #region  PRIVATE VARIABLES

        private string m_ctin, m_cfs;
        private List<GSTR5_B2BInv> m_inv;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_B2b()
        {
        }

        #endregion

        #region PROPERTIES

        public string ctin
        {
            get
            {
                return m_ctin;
            }
            set
            {
                m_ctin = value;
            }
        }

        public string cfs
        {
            get
            {
                return m_cfs;
            }
            set
            {
                m_cfs = value;
            }
        }
        /// <summary>
        /// Returns the stored list reference itself, so edits through it change this object's
        /// invoices.
        /// </summary>
        public List<GSTR5_B2BInv> inv
        {
            get
            {
                return m_inv ;
            }
            set
            {
                m_inv = value;
            }
        }

        #endregion

    }
}
