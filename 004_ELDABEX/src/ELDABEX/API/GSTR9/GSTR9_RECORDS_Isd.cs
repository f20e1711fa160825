/*
 * Keeps iamt, camt, samt and csamt as Double fields behind public get/set pairs; nothing links the
 * four, so changing one leaves the others as they were.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_Isd
    {
        /// <summary>
        /// Binary Double storage: assigning 0.1 + 0.2 stores 0.30000000000000004, not an exact 0.3.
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
