/*
 * Carries only two Double amounts, iamt and csamt; both start at 0.0, and any value a caller
 * assigns is kept unchanged.
 */
using System;


namespace ELDABEX.API.GSTR9
{
   public class GSTR9_RECORDS_Ios
    {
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
