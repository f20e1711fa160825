/*
 * Wraps the remote server object's credit distribution members for
 * GST_CreditDistributionMaster_BLL in one nested static class. Each wrapper creates a new
 * BrasatiaException directly in the caller's out parameter and hands that same parameter by ref to
 * the server member. No ExceptionCarrier conversion happens here, so the caller sees whatever the
 * server leaves there.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_CreditDistributionMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_CreditDistributionMaster_BLL
    {
        static class GST_CreditDistributionMaster_DALC
        {
            public static bool InsertCreditDistributionRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // An out parameter must be assigned before it can be passed by ref, which is why
                // the exception is created first; the server member then receives it and may
                // replace it.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CreditDistributionMaster_DALC_InsertCreditDistributionMaster(bData, ref webexception);
            }
            /// <summary>
            /// Looks up by master id together with assessee and premise ids, all passed as doubles.
            /// </summary>
            public static DataSet GetCreditDistributionData(GetRemotClassObject remoteClient, double CrDistributionMasterId, double AssesseeId, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DALC_GetCreditDistributionData(CrDistributionMasterId, AssesseeId, PremiseId, ref webexception);
            }
            /// <summary>
            /// This delete returns a DataSet from the server, passed back unchanged.
            /// </summary>
            public static DataSet DeleteCreditDistributionChildData(GetRemotClassObject remoteClient, double CrDistributionMasterId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CreditDistributionMaster_DALC_DeleteCreditDistributionChildData(CrDistributionMasterId, ref webexception);
            }
            public static bool IsISDMasterUsed(GetRemotClassObject remoteClient, long MasterId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CreditDistributionMaster_DALC_IsISDMasterUsed(MasterId, ref webexception);
            }
        }
    }
}
