/*
 * One isup_details row: a text ty and two doubles, inter and intra; its members match
 * GSTR3B_SAVE_IsupDetail exactly.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_IsupDetail
    {
        public GSTR3B_GET_IsupDetail()
        {
        }

        public string ty { get; set; }
        public double inter { get; set; }
        public double intra { get; set; }
    }
}
