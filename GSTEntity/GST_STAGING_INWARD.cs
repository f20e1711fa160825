using System;

namespace GSTEntity
{
    /// <summary>The inward staging row an HSN summary entry came from.</summary>
    [Serializable]
    public class GST_STAGING_INWARD
    {
        public string GSTR1_SUPPLIER_GSTIN { get; set; }
    }
}
