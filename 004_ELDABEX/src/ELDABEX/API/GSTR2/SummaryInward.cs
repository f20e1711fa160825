/*
 * Holds a summary record made of four strings and a list of GSTR2SecSum entries, each exposed by a
 * plain property over a private field with no checks.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2
{
    public class SummaryInward
    {
        private string _gstin;
        private string _retPeriod;
        private string _chksum;
        private string _summTyp;
        /// <summary>
        /// The list starts null, so section_summary must be assigned before it is iterated or added
        /// to.
        /// </summary>
        private List<GSTR2SecSum> _sectionSummary;

        public SummaryInward()
        {
        }

        public string gstin
        {
            get
            {
                return this._gstin;
            }
            set
            {
                this._gstin = value;
            }
        }

        public string ret_period
        {
            get
            {
                return this._retPeriod;
            }
            set
            {
                this._retPeriod = value;
            }
        }

        public string chksum
        {
            get
            {
                return this._chksum;
            }
            set
            {
                this._chksum = value;
            }
        }

        public string summ_typ
        {
            get
            {
                return this._summTyp;
            }
            set
            {
                this._summTyp = value;
            }
        }

        public List<GSTR2SecSum> section_summary
        {
            get
            {
                return this._sectionSummary;
            }
            // Keeps the caller's list itself, so adding or removing entries through either
            // reference changes what this object returns.
            set
            {
                this._sectionSummary = value;
            }
        }
    }
}
