/*
 * Wraps the offset-liability members of the server object. It provides a new empty entity per call
 * for the rows, an insert that takes the serialized rows, and a read by assessee, premise, year
 * and month. Each call hands the server a fresh carrier by ref and returns its answer.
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
            /// <summary>The server receiver GST_AdjustmentofOffsetLiability_DAL, joined to the server object's members.</summary>
            public static class GST_AdjustmentofOffsetLiability_DAL
            {
                public static GSTEntity.GST_AdjustmentofOffsetLiability GST_AdjustmentofOffsetLiability()
                {
                    return new GSTEntity.GST_AdjustmentofOffsetLiability();
                }
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_AdjustmentofOffsetLiability_DALC_InsertGST_AdjustmentofOffsetLiability(bData, ref webexception);
                }
                /// <summary>
                /// The ids arrive and leave as doubles, matching the server member's parameters. A
                /// long converted to double keeps its exact value only up to 2^53.
                /// </summary>
                public static DataSet GetData(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_AdjustmentofOffsetLiability_DALC_GetDataGST_AdjustmentofOffsetLiabilityList(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                }
            }
        }
    }
}
