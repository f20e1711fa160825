using System.Collections.Generic;
using ELDABEX.API.GSTR2A;

namespace ELDABEX.API
{
    /// <summary>Narrows a whole GSTR-2A reply to the section each call returns.</summary>
    public partial class GSTR2A_ApiClient
    {
        /// <summary>The B2B invoices of the reply (GetB2BInvoices).</summary>
        protected static List<GSTR2AB2b> MapJson2Metadata(GSTR2ATotal total)
        {
            return total == null ? null : total.b2b;
        }

        /// <summary>The credit/debit notes of the reply (GetCDNInvoices).</summary>
        protected static List<GSTR2ACdn> MapJson(GSTR2ATotal total)
        {
            return total == null ? null : total.cdn;
        }

        /// <summary>The ISD credits of the reply (GetISDCredit).</summary>
        protected static List<GSTR2AIsd> MapJson1(GSTR2ATotal total)
        {
            return total == null ? null : total.isd;
        }
    }
}
