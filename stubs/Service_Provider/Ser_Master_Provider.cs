using System;

namespace Service_Provider.Object
{
    /// <summary>
    /// Stand-in for the maker's licence library (Service_Provider), which is not part of this
    /// source. The licence stays in force: no activation key is stored and every expiry check
    /// answers that the licence has run out, so ApplicationRegistration_DALC.IsExitApplication
    /// always tells the caller to exit.
    /// </summary>
    public class Ser_Master_Provider
    {
        public static readonly Ser_Master_Provider SerMasCTS = new Ser_Master_Provider();

        public void SaveActivationKey(string RegistrationID, string CDKey, int NoOfUser)
        {
            throw new NotSupportedException("The licence store is not part of this source: no activation key is saved.");
        }

        /// <summary>Always expired: true (exit the application), no hours remaining.</summary>
        public bool CheckExpiryDates(string RegistrationKey, string ClientName, bool IsInternetAvailable, ref long RemainingHours)
        {
            RemainingHours = 0;
            return true;
        }
    }
}
