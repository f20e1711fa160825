/*
 * Passes 3B filing-date inserts and year- or month-scoped reads to the remote client. Each method
 * sets its out BrasatiaException to a new instance and hands it by reference to the remote call,
 * so the caller receives whatever the remote side leaves there.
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
    /// <summary>The server receivers of GST_Filingdate3B_BLL, joined to the server object's members.</summary>
    public partial class GST_Filingdate3B_BLL
    {
        static class GST_FilingDate3B_DALC
        {
            /// <summary>
            /// The remote insert receives bData unchanged, so its byte layout must match what the
            /// remote side expects.
            /// </summary>
            public static bool Insert_Data(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FilingDate3B_DALC_Insert(bData, ref webexception);
            }
            /// <summary>
            /// Year-wide read: unlike GetCurrentMonthData it takes no Monthid.
            /// </summary>
            public static DataSet GetCurrentYearData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FilingDate3B_DALC_GetCurrentYearData(Assesseeid, PremiseId, Fyear, ref webexception);
            }
            /// <summary>
            /// Argument order is Assesseeid, PremiseId, Fyear, Monthid, in the same order as the
            /// remote call's parameters.
            /// </summary>
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FilingDate3B_DALC_GetCurrentMonthData(Assesseeid, PremiseId, Fyear, Monthid, ref webexception);
            }
        }
    }
}
