/*
 * One comp_details row: a text pos with doubles txval and iamt, the same members as the unreg and
 * uin row classes.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_CompDetail
    {
        public GSTR3B_GET_CompDetail()
        {
        }
        public string pos { get; set; }
        public double txval { get; set; }
        public double iamt { get; set; }
    }
}
