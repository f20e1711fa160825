using System;


namespace ELDABEX.API.GSTR9
{
   /// <summary>
   /// Keeps four Double amounts, iamt, camt, samt and csamt, with no txval member; each is a
   /// private field behind a public get/set pair with no checks.
   /// </summary>
   public class GSTR9_RECORDS_SubTotalBH
    {
        /// <summary>
        /// Unassigned amounts read as 0.0, so a reader can't tell "never set" from zero.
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
