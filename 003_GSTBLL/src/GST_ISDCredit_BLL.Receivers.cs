/*
 * Passes ISD credit-received inserts and monthly or quarterly ISD credit reads to the remote
 * client. The insert and the monthly read give their out BrasatiaException to the remote call
 * directly. The quarterly read uses a WebtelException for the remote call and converts it with
 * ExceptionCarrier.AsBrasatia for the caller.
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
    /// <summary>The server receivers of GST_ISDCredit_BLL, joined to the server object's members.</summary>
    public partial class GST_ISDCredit_BLL
    {
        static class objGSTISD
        {
            public static bool InsertISDCreditreceived(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                // The new instance goes straight to the remote insert by reference, so the caller
                // sees whatever the remote side leaves in it.
                return remoteClient.GST_ISDCreditReceived_DALC_Insert(bData, ref webexception);
            }
            /// <summary>
            /// The ids are doubles and MonthId is an int, and all of them go to the monthly remote
            /// query.
            /// </summary>
            public static DataSet GetGSTR_ISDCredit(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetGSTR_ISDCredit_DALC_GetISD(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// MonthId is a string here, not an int, so the remote quarterly query receives the
            /// text exactly as given.
            /// </summary>
            public static DataSet GetGSTR_ISDCreditConsQtr(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GetGSTR_ISDCredit_DALC_GetISD_Quarterly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
