using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_SaleRegister_Rep_DALC calls on itself that no file of this part holds; the helpers it shares with the other master DALC classes stand in MasterQueryDALC.
    /// </summary>
    public partial class GST_SaleRegister_Rep_DALC
    {
        /// <summary>
        /// The encoded table is not part of this source; this loader exists only so that its callers
        /// compile. Every text of the setting queries and messages is read from it by number.
        /// </summary>
        private static readonly HiddenStrings String_Vals = new HiddenStrings("The sale-register report text table");

        private const string REFERENCE = "GST_SettingMaster_DALC: ";
    }
}
