/*
 * Passes ISD manual-distribution inserts and current-month reads to the remote client through two
 * separate nested holders. Each method assigns a new BrasatiaException to its out parameter and
 * hands it by reference to the remote call.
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
    /// <summary>The server receivers of GST_ISDManualDistribution_BLL, joined to the server object's members.</summary>
    public partial class GST_ISDManualDistribution_BLL
    {
        /// <summary>
        /// Holds the insert path only; reads are in objISD below.
        /// </summary>
        static class objISD_MDistribution
        {
            public static bool InsertISD_MDistribution(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ISDManualDistribution_DALC_Insert(bData, ref webexception);
            }
        }
        static class objISD
        {
            /// <summary>
            /// IsEligible and DocType go after MonthId as plain ints that narrow the remote month
            /// query.
            /// </summary>
            public static DataSet GetISD_CurrentData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsEligible, int DocType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ISDManualDistribution_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, DocType, ref webexception);
            }
        }
    }
}
