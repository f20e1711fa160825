/*
 * One save-side isup_details row: a text ty and two doubles, inter and intra, identical to
 * GSTR3B_GET_IsupDetail.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_SAVE_IsupDetail
    {
        public GSTR3B_SAVE_IsupDetail()
        {
        }

        public string ty { get; set; }
        public double inter { get; set; }
        public double intra { get; set; }
    }
}
