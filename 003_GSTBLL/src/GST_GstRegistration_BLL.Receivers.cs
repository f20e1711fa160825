/*
 * Creates registration entities and passes registration inserts and list reads to the remote
 * client. Each remote method fills a local BrasatiaException. ExceptionCarrier.AsWebtel converts
 * it into the caller's out WebtelException after the call.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity makers of GST_GstRegistration_BLL, joined to the server object's members.</summary>
    public partial class GST_GstRegistration_BLL
    {
        static class GST_GstRegistration_Factory
        {
            /// <summary>
            /// Returns a new GST_GstRegistration for each call.
            /// </summary>
            public static GST_GstRegistration CreateGST_GstRegistration() { return new GST_GstRegistration(); }
        }
        static class GST_ExistingRegistration_Factory
        {
            /// <summary>
            /// Returns a new GST_ExistingRegistration each time.
            /// </summary>
            public static GST_ExistingRegistration CreateGST_ExistingRegistration() { return new GST_ExistingRegistration(); }
        }
        /// <summary>
        /// Both methods share one pattern: a local Brasatia exception goes in by ref, and a Webtel
        /// exception comes out.
        /// </summary>
        static class clsGST_GstRegistration
        {
            public static bool InsertGST_GstRegistration(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // If this call throws, the out parameter is never assigned and the exception
                // passes straight to the caller.
                bool result = remoteClient.GstRegistration_InsertGST_GstRegistration(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Assesseeid and PremiseId are doubles here, while several other receivers use long
            /// for the same ids.
            /// </summary>
            public static DataSet GetGstRegistration(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GstRegistration_GetDataRegistrationlist(Assesseeid, PremiseId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
