/*
 * Holds an ex_tp string, error fields and a list of GSTR1_EXPAInv entries; inv remains null until
 * a caller assigns it.
 */
using System;
using System.Collections.Generic;


namespace ELDABEX.API.GSTR1
{
    [Serializable]
    public class GSTR1_Expa
    {
        public GSTR1_Expa()
        { }
        public string ex_tp { get; set; }
        public List<GSTR1_EXPAInv> inv { get; set; }
        public string error_msg { get; set; }
        public string error_cd { get; set; }

    }
}
