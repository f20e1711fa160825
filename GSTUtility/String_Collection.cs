namespace GSTUtility
{
    /// <summary>Texts the push-data import builds keys, codes and messages with.</summary>
    public static class String_Collection
    {
        /// <summary>The action type "A" (add).</summary>
        public const string A = "A";
        /// <summary>"A" as it arrives quoted in imported data.</summary>
        public const string EscapeCharacterA = "'A'";
        /// <summary>The action type stored for every action other than A.</summary>
        public const string NumberOne = "1";
        /// <summary>The separator between the parts of an invoice key (party GSTIN, document number).</summary>
        public const string CONSTANTSTRING2 = "|";
        /// <summary>The text between a push result's code and its row count.</summary>
        public const string PushDataSets = " data sets: ";
        /// <summary>The date format dates are compared in as numbers (e.g. 20240415).</summary>
        public const string DtYYYYMMDD = "yyyyMMdd";
    }
}
