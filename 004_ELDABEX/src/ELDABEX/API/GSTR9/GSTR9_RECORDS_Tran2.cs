/*
 * Holds only iamt, camt and samt as Double values, without a csamt member; each is a plain get/set
 * over a private field.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_Tran2
    {
        /// <summary>
        /// All three start at 0.0 and keep any assigned value as given.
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
    }
}
