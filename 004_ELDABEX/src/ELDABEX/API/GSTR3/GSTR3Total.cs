using System;

namespace ELDABEX.API.GSTR3
{
    /// <summary>The GSTR-3 details of one GSTIN and period (GSTR3ApiClient.GetDETAILS).</summary>
    [Serializable]
    public class GSTR3Total
    {
    }
}
