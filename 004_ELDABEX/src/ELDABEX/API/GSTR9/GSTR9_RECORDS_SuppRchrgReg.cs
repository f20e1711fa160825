/*
 * Holds a String itc_typ and four Double amounts, iamt, camt, samt and csamt, with every property
 * a plain get/set over its private field.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_SuppRchrgReg
    {
        /// <summary>
        /// Reads as null until set, and any string, empty included, is stored as given.
        /// </summary>
        private String _itcTyp;

        public String itc_typ
        {
            get { return _itcTyp; }
            set { _itcTyp = value; }
        }
        /// <summary>
        /// Each amount starts at 0.0; setters neither round nor reject values, so NaN and negatives
        /// pass through.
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
