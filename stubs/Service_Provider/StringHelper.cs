namespace Service_Provider.Others
{
    /// <summary>Client names as the network client list keeps them: with every space removed.</summary>
    public static class StringHelper
    {
        public static string StringRemovalSpace(string text)
        {
            return text == null ? string.Empty : text.Replace(" ", string.Empty);
        }
    }
}
