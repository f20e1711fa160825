/*
 * Holds a Double txval beside four Double amounts, iamt, camt, samt and csamt, each in a private
 * field behind an unchecked public get/set pair.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_SubTotalAF
    {
        /// <summary>
        /// Stored independently of the four amounts below; nothing here derives them from txval or
        /// checks them against it.
        /// </summary>
        private Double _txval;

        public Double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
        /// <summary>
        /// Each amount starts at 0.0 and takes any Double assigned, including negative or NaN.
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
