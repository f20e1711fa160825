namespace TBUtility.Tally
{
    public static class GlobalVeriable
    {
        public static string ApplicationName = "";
    }
}
