namespace GSTBLL
{
    /// <summary>Reads the multi-individual-entry setting: on when it reads true.</summary>
    public class CommonFunctionsBLL
    {
        public bool MultiIndividualEntryBLL(string setting)
        {
            bool on;
            return bool.TryParse(setting, out on) && on;
        }
    }
}
