namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>The status values of the e-way bill API replies ("1" success, "0" failure).</summary>
    public static class Consts
    {
        public const string num_one = "1";
        public const string num_Zero = "0";
    }
}
