/*
 * Carries three Double amounts, iamt, camt and samt, with no csamt, each kept in a private field
 * behind an unchecked public get/set pair.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_Tran1
    {
        /// <summary>
        /// Unset amounts read as 0.0, so zero can't be told apart from never assigned.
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
