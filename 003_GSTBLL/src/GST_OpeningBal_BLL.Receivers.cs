/*
 * Forwards the opening-balance work of GST_OpeningBal_BLL to the remote object. Insert and update
 * each send a serialized balance, and a reader returns the balance for one assessee, premise, year
 * and month.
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
    /// <summary>The server receivers of GST_OpeningBal_BLL, joined to the server object's members.</summary>
    public partial class GST_OpeningBal_BLL
    {
        static class GST_OpeningBal_DALC
        {
            public static bool InsertGST_OpeningBalance(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_OPENINGBAL_DALC_Insert(bData, ref webexception);
            }
            /// <summary>
            /// Takes the same byte-array input as the insert; only the server member differs, so
            /// callers choose between update and insert themselves.
            /// </summary>
            public static bool UpdateGST_OpeningBalance(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_OPENINGBAL_DALC_Update(bData, ref webexception);
            }
            /// <summary>
            /// The caller's exception object is passed through by reference with no conversion.
            /// </summary>
            public static DataSet get_GST_OpBa_By_AsseseeId_PremisesId_FinYearId_MonthId(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_OPENINGBAL_DALC_GetOpeningBal(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            }
        }
    }
}
