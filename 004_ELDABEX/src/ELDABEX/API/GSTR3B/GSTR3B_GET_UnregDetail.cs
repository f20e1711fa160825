/*
 * One unreg_details row: a text pos with doubles txval and iamt, mirroring the comp and uin row
 * classes.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_UnregDetail
    {
        public GSTR3B_GET_UnregDetail()
        {
        }
        public string pos { get; set; }
        public double txval { get; set; }
        public double iamt { get; set; }
    }
}
