namespace Support
{
    /// <summary>A registration id as the licence store takes it: trimmed, null read as empty.</summary>
    public static class RegistrationIdParser
    {
        public static string Parse(string RegistrationID)
        {
            return RegistrationID == null ? string.Empty : RegistrationID.Trim();
        }
    }
}
