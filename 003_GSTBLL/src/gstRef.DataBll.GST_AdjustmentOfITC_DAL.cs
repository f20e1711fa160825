/*
 * Wraps the ITC adjustment members of the server object. The insert and the monthly read take a
 * BrasatiaException carrier directly. The quarterly read's server member takes a WebtelException
 * instead, so that method fills one and passes it through ExceptionCarrier.AsBrasatia before
 * returning, which gives every caller the same carrier type.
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
    public static partial class gstRef
    {
        public static partial class DataBll
        {
            /// <summary>The server receiver GST_AdjustmentOfITC_DAL, joined to the server object's members.</summary>
            public static class GST_AdjustmentOfITC_DAL
            {
                public static GSTEntity.GST_AdjustmentOfITC GST_AdjustmentOfITCTable()
                {
                    return new GSTEntity.GST_AdjustmentOfITC();
                }
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_AdjustmentOfITC_DALC_AdjustmentOfITCRegister(bData, ref webexception);
                }
                /// <summary>
                /// Fyear comes before MonthId, the reverse of the mismatch read, because each
                /// method follows its server member's parameter order.
                /// </summary>
                public static DataSet GetAdjustmentITCData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.DALC_GetAdjustmentOfITCData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                }
                /// <summary>
                /// MonthId is a string here and is passed as given.
                /// </summary>
                public static DataSet GetAdjustmentITCDataQuarterly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
                {
                    WebtelException.WebtelException e = new WebtelException.WebtelException();
                    // The result is held in a local so the carrier can be converted after the call
                    // and before the method returns.
                    DataSet result = remoteClient.DALC_GetAdjustmentOfITCDataQuarterly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                    webexception = ExceptionCarrier.AsBrasatia(e);
                    return result;
                }
            }
        }
    }
}
