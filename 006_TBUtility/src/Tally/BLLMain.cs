namespace TBUtility.Tally
{
    public static class BLLMain
    {
        /// <summary>The Tally version the settings record ("ERP 9" and the like); "" when none is recorded.</summary>
        public static string GetTallyVersionInt()
        {
            return Tally_Util.GetTallyFileVersion();
        }
    }
}
