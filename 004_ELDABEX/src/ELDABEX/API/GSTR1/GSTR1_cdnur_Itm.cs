/*
 * Pairs an int num with one GSTR1_cdnurNt detail object, which is null by default.
 */
using System;


namespace ELDABEX.API.GSTR1
{
    [Serializable]
    public class GSTR1_cdnur_Itm
    {
        public GSTR1_cdnur_Itm()
        {
        }
        public int num { get; set; }
        public GSTR1_cdnurNt itm_det { get; set; }
    }
}
