using System;
using System.Data;

namespace TBUtility.Tally
{
    /// <summary>
    /// Picks the rows of a bill that belong to the same line as another row: the same three
    /// column values (the columns GetTaxTotals' caller reads them from, named in the encoded
    /// string table).
    /// </summary>
    internal sealed class FilterContext
    {
        public string FirstText;
        public string SecondText;
        public string ThirdText;

        public bool Matches(DataRow row)
        {
            return Convert.ToString(row[EmbeddedResources.GetString(15534)]) == FirstText
                && Convert.ToString(row[EmbeddedResources.GetString(18489)]) == SecondText
                && Convert.ToString(row[EmbeddedResources.GetString(18378)]) == ThirdText;
        }
    }
}
