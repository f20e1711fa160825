/*
 * Pairs a String itc_typ with four Double amounts, iamt, camt, samt and csamt, each kept in a
 * private field behind an unchecked public get/set pair.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_SuppNonRchrg
    {
        /// <summary>
        /// Starts null until assigned, while the amounts start at 0.0; nothing here restricts which
        /// strings are accepted.
        /// </summary>
        private String _itcTyp;

        public String itc_typ
        {
            get { return _itcTyp; }
            set { _itcTyp = value; }
        }
        /// <summary>
        /// No amount depends on itc_typ; the two are set and read separately.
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
