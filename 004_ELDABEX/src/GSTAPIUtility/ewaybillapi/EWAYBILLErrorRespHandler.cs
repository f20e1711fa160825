namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>Turns an e-way bill error code into its text (see Util.GetErrorDescription).</summary>
    public static class EWAYBILLErrorRespHandler
    {
        /// <summary>
        /// "code: text" from the error-code table for the given source; the bare code when the
        /// table does not hold it.
        /// </summary>
        public static string getmsg(string errorCode, string source)
        {
            string code = errorCode == null ? string.Empty : errorCode.Trim();
            string text = Util.GetErrorDescription(code, source);
            return string.IsNullOrEmpty(text) ? code : code + ": " + text;
        }
    }
}
