/*
 * Carries iamt, camt, samt and csamt as four Double values, each in a private field behind a
 * public get/set pair with no validation.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_SubTotalKM
    {
        /// <summary>
        /// All four start at 0.0 and are stored as given, negative or NaN included.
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
