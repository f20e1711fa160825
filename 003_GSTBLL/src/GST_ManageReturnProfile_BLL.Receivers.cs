/*
 * Gives GST_ManageReturnProfile_BLL a factory for empty return-profile entities and two receivers.
 * One sends a serialized profile for insertion, and the other reads profile data for an assessee,
 * premise and financial year.
 */
using System;
using System.Collections;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GST_ManageReturnProfile_BLL, joined to the server object's members.</summary>
    public partial class GST_ManageReturnProfile_BLL
    {
        static class ManageReturnProfileFactory
        {
            public static GST_ManageReturnProfile Create_ManageReturnPtofile() { return new GST_ManageReturnProfile(); }
        }
        static class ObjManage_DB
        {
            /// <summary>
            /// Creates the exception object first because an out parameter must be assigned before
            /// it can be passed by ref to the server.
            /// </summary>
            public static bool SaveDataToManageReturnProfile(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ManageReturnProfile_DALC_Insert(bData, ref webexception);
            }
        }
        static class ObjManageDataDLC
        {
            /// <summary>
            /// No month is given, only the financial year.
            /// </summary>
            public static DataSet GetDataManage(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ManageReturnProfile_DALC_GetData(AssesseeId, PremiseId, Fyear, ref webexception);
            }
        }
    }
}
