using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_AnnualCDNSepItem : EntityBaseNew
    {
    }
}
