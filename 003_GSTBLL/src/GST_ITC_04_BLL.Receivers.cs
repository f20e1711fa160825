/*
 * Creates job-work master and detail entities and passes ITC-04 saves and several job-work reads
 * to the remote client. Every remote method here receives a new BrasatiaException from its out
 * parameter by reference, and the caller gets back the instance as the remote call leaves it. All
 * reads share the AssesseeId, PremiseId, Fyear, MonthId prefix. The list and current-month reads
 * add the ITC04FillingPrd argument, and the current-month read adds _type before it.
 */
using System;
using System.Collections;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of gst_ITC_04_BLL, joined to the server object's members.</summary>
    public partial class gst_ITC_04_BLL
    {
        static class ObjEntgst_jobworkmaster_DLC
        {
            /// <summary>
            /// Returns a new gst_jobworkmaster for each call.
            /// </summary>
            public static gst_jobworkmaster Create_jobworkmaster_ObjGST() { return new gst_jobworkmaster(); }
        }
        static class ObjEntgst_jobworkdetails_DLC
        {
            /// <summary>
            /// Returns a new gst_jobworkdetails for each call.
            /// </summary>
            public static gst_jobworkdetails Create_Objgst_jobworkdetails() { return new gst_jobworkdetails(); }
        }
        static class ObjITC_04_DLC
        {
            /// <summary>
            /// The bytes go to the remote master insert. Their layout must match what that call
            /// deserializes.
            /// </summary>
            public static bool SaveDataToITC_04(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_jobworkmaster_DALC_Insertgst_jobworkmaster(bData, ref webexception);
            }
            /// <summary>
            /// ITC04FillingPrd is added after MonthId and passed unchanged to the list query.
            /// </summary>
            public static DataSet GetITC_04Data(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int ITC04FillingPrd, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_jobworkmaster_DALC_GetDatagst_jobworkmasterList(AssesseeId, PremiseId, Fyear, MonthId, ITC04FillingPrd, ref webexception);
            }
            /// <summary>
            /// Maps to the separate _Exist remote query, without the filing-period argument that
            /// GetITC_04Data sends.
            /// </summary>
            public static DataSet GetITC_04DataExist(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_jobworkmaster_DALC_GetDatagst_jobworkmasterList_Exist(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// Calls the summary remote method with only the four scoping arguments.
            /// </summary>
            public static DataSet GetDatasummaryDLC(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetDatasummaryRemote(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// _type comes before ITC04FillingPrd. Both are ints, so swapping them still compiles
            /// but changes the query.
            /// </summary>
            public static DataSet GetCurrentMonthDLC(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int _type, int ITC04FillingPrd, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_jobworkmaster_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, _type, ITC04FillingPrd, ref webexception);
            }
        }
    }
}
