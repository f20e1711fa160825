/*
 * Keeps four Double amounts, iamt, camt, samt and csamt, each in a private field; the setters
 * accept any Double, including negative and NaN, without checks.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_ItcClmd
    {
        /// <summary>
        /// No total of the four is kept; a caller wanting one must add them itself.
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
