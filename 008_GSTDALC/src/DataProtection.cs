namespace GSTDALC
{
    /// <summary>
    /// The cipher GetRemotClassObject.GetMySqlConnectionString passes DataConfig.xml's UserName
    /// through. The maker's cipher is not part of this source, so the settings hold the user name in
    /// plain text and Decrypt hands it on unchanged (as leoUpdate.LEO_clsPasswordEncrip does for the
    /// password).
    /// </summary>
    public static class DataProtection
    {
        public static string Decrypt(string text)
        {
            return text;
        }
    }
}
