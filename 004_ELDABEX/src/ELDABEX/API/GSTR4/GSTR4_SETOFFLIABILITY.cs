using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR4
{
    /// <summary>Set-off of the liability, by tax.</summary>
    [Serializable]
    public class GSTR4_SETOFFLIABILITY
    {
        public GSTR4_SETOFFIgst igst { get; set; }
        public GSTR4_SETOFFCgst cgst { get; set; }
        public GSTR4_SETOFFSgst sgst { get; set; }
        public GSTR4_SETOFFCess cess { get; set; }
    }
}
