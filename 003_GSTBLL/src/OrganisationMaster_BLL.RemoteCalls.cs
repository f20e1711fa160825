/*
 * Provides two GetRemotClassObject extension methods that call the server's
 * OrganisationMaster_DALC insert members for OrganisationMaster_BLL. Each creates a new
 * WebtelException and passes it by reference to the server call. It then stores the converted
 * result in the caller's BrasatiaException and returns the server's boolean.
 */
using System;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types OrganisationMaster_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool InsertOrg(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.OrganisationMaster_DALC_Insert(bData, ref e);
            // Whatever the caller passed in webexception is never read. This assignment replaces
            // it, but only when the server call returns normally.
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static bool InsertOrganisationMaster(this GetRemotClassObject remoteClient, byte[] bData, byte[] bData1, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.OrganisationMaster_DALC_InsertOrganisationMaster(bData, bData1, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
    }
}
