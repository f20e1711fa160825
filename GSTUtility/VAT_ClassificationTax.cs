namespace GSTUtility
{
    /// <summary>The same naming as ClassificationTax, for VAT ledgers (country code +971).</summary>
    public static class VAT_ClassificationTax
    {
        public static string SetClassification_Tax(string state, decimal rate, object detail)
        {
            return ClassificationTax.SetClassification_Tax(state, rate, detail);
        }

        public static string GetClassification_Code(string classifyName)
        {
            return ClassificationTax.GetClassification_Code(classifyName);
        }
    }
}
