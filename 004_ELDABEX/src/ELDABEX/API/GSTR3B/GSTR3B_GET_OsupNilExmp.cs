/*
 * Holds one double, txval, the only amount osup_nil_exmp carries in GSTR3B_GET_SupDetails.
 */
using System;

namespace ELDABEX.API.GSTR3B 
{
    [Serializable]
    public class GSTR3B_GET_OsupNilExmp
    {
        public GSTR3B_GET_OsupNilExmp()
        {
        }
        public double txval { get; set; }
    }
}
