using System;

namespace GSTEntity.Tally
{
    /// <summary>One advance-adjustment row read from an account package: the company GSTIN with its taxable value, rates and amounts.</summary>
    [Serializable]
    public class AdjustmentRegister
    {
        public string CompanyGSTIn { get; set; }
        public AdjustmentTax Tax { get; set; }

        public AdjustmentRegister()
        {
            CompanyGSTIn = "";
            Tax = new AdjustmentTax();
        }

        public static AdjustmentRegister CreateInstance()
        {
            return new AdjustmentRegister();
        }
    }
}
