/*
 * One save-side uin_details row: a text pos with doubles txval and iamt, identical to
 * GSTR3B_GET_UinDetail.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_SAVE_UinDetail
    {
        public GSTR3B_SAVE_UinDetail()
        {
        }

        public string pos { get; set; }
        public double txval { get; set; }
        public double iamt { get; set; }
    }
}
