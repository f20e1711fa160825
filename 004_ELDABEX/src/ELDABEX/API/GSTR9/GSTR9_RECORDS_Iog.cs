/*
 * Pairs a String itc_typ with two Double amounts, iamt and csamt, each kept in a private field
 * behind an unchecked public get/set pair.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_Iog
    {
        /// <summary>
        /// Reads as null until assigned, unlike the two amounts, which start at 0.0.
        /// </summary>
        private String _itcTyp;

        public String itc_typ
        {
            get { return _itcTyp; }
            set { _itcTyp = value; }
        }
        private Double _iamt;

        public Double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
        private Double _csamt;

        public Double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }
}
