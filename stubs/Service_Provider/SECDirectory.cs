using System;

namespace Service_Provider.Object
{
    /// <summary>
    /// Stand-in for the licence library's registration file store, which is not part of this
    /// source. Nothing is ever registered: a read finds no activated year and no users, and a
    /// write is refused.
    /// </summary>
    public static class SECDirectory
    {
        public static void RegistrationDecrypt(string RegistrationKey, ref double SavedFyear, ref int SavedNoOfUser, string path)
        {
            SavedFyear = 0;
            SavedNoOfUser = 0;
        }

        public static void RegistrationEncrypt(string RegistrationKey, double ActivedYear, int NoOfUser, string path)
        {
            throw new NotSupportedException("The licence store is not part of this source: no registration is saved.");
        }
    }
}
