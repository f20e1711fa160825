/*
 * Wraps the addition/reduction mismatch members of the server object. It provides an empty
 * GSTR_AdditionReductionMismatchR2 entity to build rows from, an insert that takes the serialized
 * rows, and a read by assessee, premise, month and year. Each call creates its own carrier, which
 * the server fills by ref.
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
            /// <summary>The server receiver GST_AddtionReductionMistmatch_DAL, joined to the server object's members.</summary>
            public static class GST_AddtionReductionMistmatch_DAL
            {
                public static GSTEntity.GSTR_AdditionReductionMismatchR2 AdditionReductionMismatch()
                {
                    return new GSTEntity.GSTR_AdditionReductionMismatchR2();
                }
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_AdditionReduction_DALC(bData, ref webexception);
                }
                /// <summary>
                /// MonthId comes before Fyear here, as the server member takes them. Both are int,
                /// so swapping them still compiles but asks for another period: month 4 of 2023
                /// would be sent as month 2023 of year 4.
                /// </summary>
                public static DataSet GetData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.DALC_GetAdditionReductionMismatchData(AssesseeId, PremiseId, MonthId, Fyear, ref webexception);
                }
            }
        }
    }
}
