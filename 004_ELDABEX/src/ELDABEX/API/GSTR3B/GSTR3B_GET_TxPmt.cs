/*
 * Holds the payment block: a tx_py list of entries split by tax head, plus the pdcash list and
 * single pditc object that GSTR3B_OffsetLiabilitydataTOTAL also pairs. Error fields sit beside
 * them.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_TxPmt
    {
        public GSTR3B_GET_TxPmt()
        {
        }

        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public List<GSTR3B_GET_TxPy> tx_py { get; set; }
        public List<GSTR3B_GET_Pdcash> pdcash { get; set; }
        public GSTR3B_GET_Pditc pditc { get; set; }
    }
}
