/*
 * Gives static methods that GetRemotClassObject reaches by name; each calls the matching static
 * member of ApplicationRegistration_DALC and returns its result unchanged. The three client
 * methods also convert the error object. AsBrasatia turns the caller's WebtelException into the
 * BrasatiaException the DALC takes, the DALC call runs, and the object left in that local is
 * written back to the caller's ref. The remaining methods pass their ref arguments straight
 * through.
 */
using System.Collections;

namespace GSTDALC
{
    /// <summary>
    /// The names under which GetRemotClassObject reaches the registration and network client
    /// members, joined to ApplicationRegistration_DALC (ApplicationRegistration_DALC.cs).
    /// </summary>
    public static class ApplicationRegistration
    {
        public static int ApplicationRegistration_DALC_GetRegYear() { return ApplicationRegistration_DALC.GetRegYear(); }
        public static string ApplicationRegistration_DALC_GetCDKey() { return ApplicationRegistration_DALC.GetCDKey(); }
        public static string ApplicationRegistration_DALC_GetRegID() { return ApplicationRegistration_DALC.GetRegID(); }
        public static int ApplicationRegistration_DALC_GetNoofUser() { return ApplicationRegistration_DALC.GetNoofUser(); }
        public static void ApplicationRegistration_DALC_SetDBType(GSTUtility.DatabaseType Dbtype) { ApplicationRegistration_DALC.SetDBType(Dbtype); }
        public static void ApplicationRegistration_DALC_SetCustomerID(string CustID) { ApplicationRegistration_DALC.SetCustomerID(CustID); }
        public static string ApplicationRegistration_DALC_GetCustomerID() { return ApplicationRegistration_DALC.GetCustomerID(); }
        public static void ApplicationRegistration_DALC_SetMasterAndLavel(GSTUtility.PartyMasterType MasterType, GSTUtility.PartyMasterLavel PartyLevel) { ApplicationRegistration_DALC.SetMasterAndLavel(MasterType, PartyLevel); }
        public static bool ApplicationRegistration_DALC_IsConnectedToServer() { return ApplicationRegistration_DALC.IsConnectedToServer(); }
        /// <summary>
        /// The name says GetClientName, but the call is GetClientList, and the whole list comes
        /// back.
        /// </summary>
        public static ArrayList ApplicationRegistration_DALC_GetClientName() { return ApplicationRegistration_DALC.GetClientList(); }
        /// <summary>
        /// GetServerPath is a property on the DALC, so it is read here without parentheses.
        /// </summary>
        public static string ApplicationRegistration_DALC_GetServerPath() { return ApplicationRegistration_DALC.GetServerPath; }

        public static bool ApplicationRegistration_DALC_CheckValidClient(string Clientname, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException error = AsBrasatia(webexception);
            bool result = ApplicationRegistration_DALC.CheckValidClient(Clientname, ref error);
            // This is written back after the call whether it succeeded or not. The caller
            // therefore ends up holding the DALC's object rather than the one it passed in, unless
            // the two are the same.
            webexception = error;
            return result;
        }

        public static bool ApplicationRegistration_DALC_AddClient(string Clientname, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException error = AsBrasatia(webexception);
            bool result = ApplicationRegistration_DALC.AddClient(Clientname, ref error);
            webexception = error;
            return result;
        }

        public static bool ApplicationRegistration_DALC_RemoveClient(string Clientname, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException error = AsBrasatia(webexception);
            bool result = ApplicationRegistration_DALC.RemoveClient(Clientname, ref error);
            webexception = error;
            return result;
        }

        /// <summary>
        /// RemainingHours is passed on as the same ref, so whatever the DALC stores in it lands in
        /// the caller's variable directly.
        /// </summary>
        public static bool IsExitApplication(string ClientName, bool IsInternetAvailable, ref long RemainingHours, string RegistrtionID)
        {
            return ApplicationRegistration_DALC.IsExitApplication(ClientName, IsInternetAvailable, ref RemainingHours, RegistrtionID);
        }

        public static void SaveActKeyCommon(string CDKey, int NoOfUser, string RegistrationID)
        {
            ApplicationRegistration_DALC.SaveActKeyCommon(CDKey, NoOfUser, RegistrationID);
        }

        /// <summary>
        /// SavedFyear and SavedNoOfUser work the same way: any value the DALC assigns reaches the
        /// caller's variables.
        /// </summary>
        public static void ReadRegistrationInfo(ref double SavedFyear, ref int SavedNoOfUser, string RegistrtionID, string BackupPath)
        {
            ApplicationRegistration_DALC.ReadRegistrationInfo(ref SavedFyear, ref SavedNoOfUser, RegistrtionID, BackupPath);
        }

        public static void SaveRegistrationInfo(ref double ActivedYear, ref int NoOfUser, string RegistrtionID, string BackupPath)
        {
            ApplicationRegistration_DALC.SaveRegistrationInfo(ref ActivedYear, ref NoOfUser, RegistrtionID, BackupPath);
        }

        /// <summary>The caller's error object when it already is a BrasatiaException, else a new one that replaces it.</summary>
        private static BrasatiaException.BrasatiaException AsBrasatia(WebtelException.WebtelException webexception)
        {
            // The as cast gives null for null or for a WebtelException of another type, and ??
            // then makes a new BrasatiaException. A caller that passed null therefore gets that
            // new object back through its ref.
            return webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
        }
    }
}
