using System;

namespace Service_Provider.Others
{
    /// <summary>
    /// Stand-in for the licence library's key cipher, which is not part of this source; none is
    /// invented, so no registration key can be derived or pass.
    /// </summary>
    public static class Encryption
    {
        public static string EncyptPassword(string Key, string Text)
        {
            throw new NotSupportedException("The licence key cipher is not part of this source.");
        }
    }
}
