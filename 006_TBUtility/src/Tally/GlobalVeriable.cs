/*
 * Holds a single shared application name that starts empty and can be reassigned by any code.
 */
namespace TBUtility.Tally
{
    public static partial class GlobalVeriable
    {
        public static string ApplicationName = "";
    }
}
