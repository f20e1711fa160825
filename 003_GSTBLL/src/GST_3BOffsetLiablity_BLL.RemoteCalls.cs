/*
 * Adapts two server-object members for GST_3BOffsetLiablity_BLL: one saves offset-liability data
 * sent as a byte array, and one reads it back for one assessee, premise, financial year and month.
 * These wrappers set the caller's out carrier to a fresh BrasatiaException and pass that same
 * object to the server by ref, with no conversion step.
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
    /// <summary>The server object's members under the names and carrier types GST_3BOffsetLiablity_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool Insert3BOffSet(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_3BOffsetLiablity_DALC_InsertGST_3BOffsetLiablity(bData, ref webexception);
        }
        public static DataSet Get3BOfSetData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_3BOffsetLiablity_DALC_GetDataGST_3BOffsetLiablityById(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
