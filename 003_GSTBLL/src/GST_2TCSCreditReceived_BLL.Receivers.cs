using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_2TCSCreditReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2TCSCreditReceived_BLL
    {
        static class DataMastGST_TCSCreditReceivedcs
        {
            public static GST_2TCSCreditReceivedcs getNewGST_TCSCreditReceivedcsInstance() { return new GST_2TCSCreditReceivedcs(); }
        }
    }
}
