/*
 * Holds txval and four amounts, iamt, camt, samt and csamt, as Double fields behind public get/set
 * pairs that store any value unchanged.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_TotalTover
    {
        /// <summary>
        /// Not derived from or checked against the amounts; each member is set on its own.
        /// </summary>
        private Double _txval;

        public Double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
        /// <summary>
        /// Binary Double storage: assigning 0.1 + 0.2 keeps 0.30000000000000004.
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
