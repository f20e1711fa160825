using System;

namespace GSTEntity
{
    /// <summary>A tax ledger's classification as read from the account package.</summary>
    [Serializable]
    public class TaxClassification
    {
        public string sClassify { get; set; }
        public string taxClassification { get; set; }
        public string sClassifyName { get; set; }
        public string sState { get; set; }
        public decimal taxRate { get; set; }
    }
}
