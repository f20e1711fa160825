/*
 * Stores txval with iamt, camt, samt and csamt, all as Double values in private fields behind
 * public get/set pairs that accept any value.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_ToverTaxNp
    {
        /// <summary>
        /// Independent of the four amounts; updating it leaves them untouched.
        /// </summary>
        private Double _txval;

        public Double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
        /// <summary>
        /// Each amount starts at 0.0 and takes any Double, NaN and negatives included.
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
