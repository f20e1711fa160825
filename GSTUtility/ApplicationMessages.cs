namespace GSTUtility
{
    /// <summary>Ids of the messages written to the application log; the id is the text logged.</summary>
    public static class ApplicationMessages
    {
        public const string ECMSGTAC = "ECMSGTAC";
        public const string ECMSGTAF = "ECMSGTAF";
    }
}
