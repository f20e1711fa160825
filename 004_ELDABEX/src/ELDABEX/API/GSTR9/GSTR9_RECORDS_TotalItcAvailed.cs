/*
 * Keeps four Double amounts, iamt, camt, samt and csamt, each in a private field behind a public
 * get/set pair, with no totals or checks.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_TotalItcAvailed
    {
        /// <summary>
        /// Starts at 0.0 until set; a read of zero may mean it was never assigned.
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
