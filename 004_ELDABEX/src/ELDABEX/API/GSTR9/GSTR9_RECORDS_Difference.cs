/*
 * Holds four Double amounts, iamt, camt, samt and csamt, each kept in a private field behind a
 * public get/set pair with no checks, so a negative, NaN or infinite value is stored as given.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_Difference
    {
        /// <summary>
        /// An amount never assigned reads as 0.0, the Double default, so an unset amount looks the
        /// same as a real zero.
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
