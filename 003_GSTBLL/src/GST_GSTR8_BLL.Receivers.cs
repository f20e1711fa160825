/*
 * Creates GSTR8 entities and passes GSTR8 inserts and current-month section reads to the remote
 * client. The methods here use WebtelException directly, with no ExceptionCarrier conversion. Each
 * assigns a new instance to its out parameter and lets the remote call fill or replace it by
 * reference.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity maker of Gst_GSTR8_BLL, joined to the server object's members.</summary>
    public partial class Gst_GSTR8_BLL
    {
        static class Gst_GSTR8_Factory
        {
            /// <summary>
            /// Returns a new, default-constructed GST_Gstr8 on each call.
            /// </summary>
            public static GST_Gstr8 CreateGst_GSTR8() { return new GST_Gstr8(); }
        }
        static class clsGst_GSTR8
        {
            /// <summary>
            /// The out WebtelException goes to the remote call as it is, so the caller receives
            /// exactly what the remote side leaves there.
            /// </summary>
            public static bool InsertGST_GSTR8(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_GSTR8_DALC(bData, ref webexception);
            }
            /// <summary>
            /// Argument order is AssesseeId, PremiseId, Fyear, MonthId, in the same order the
            /// remote call uses.
            /// </summary>
            public static DataSet GetSectionWiseDetailsForCurrentMonth(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_GSTR8_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
