/*
 * Stores a String itc_typ beside four Double amounts, iamt, camt, samt and csamt, each behind a
 * public get/set pair that checks nothing.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_SuppRchrgUnreg
    {
        /// <summary>
        /// Starts null; callers reading it must allow for null if it was never assigned.
        /// </summary>
        private String _itcTyp;

        public String itc_typ
        {
            get { return _itcTyp; }
            set { _itcTyp = value; }
        }
        /// <summary>
        /// Amounts start at 0.0 and are independent of itc_typ and of one another.
        /// </summary>
        private Double _iamt;

        public Double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
        private Double _camt;

        public Double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }
        private Double _samt;

        public Double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }
        private Double _csamt;

        public Double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }
}
