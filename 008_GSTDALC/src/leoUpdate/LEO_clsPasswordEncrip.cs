namespace leoUpdate
{
    /// <summary>
    /// The password cipher GSTApplicatationClass.MySqlDbPassword2 passes DataConfig.xml's mysqlpwd
    /// through. The maker's cipher is not part of this source, so the shipped settings hold the
    /// password in plain text and Decript hands it on unchanged.
    /// </summary>
    public class LEO_clsPasswordEncrip
    {
        public string Decript(string text)
        {
            return text;
        }
    }
}
