/*
 * Server receivers for GST_2ATCSCreditReceived_BLL: an insert, an update and two reads of TCS
 * credit received. Each of the four methods creates the WebtelException out value before the call,
 * passes that same object by ref to one server member, and returns the member's result unchanged.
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
    /// <summary>The server receivers of GST_2ATCSCreditReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2ATCSCreditReceived_BLL
    {
        static class db
        {
            public static bool DA_InsertGST2A_TCSCREDITRECEIVED(GetRemotClassObject remoteClient, Byte[] bData, out WebtelException.WebtelException webexception)
            {
                // Creating the exception before the call is what lets the out parameter be passed
                // by ref. Whatever the server member records on it is what the caller sees.
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_2ATCSCreditReceived_DALC_InsertTCSCredit(bData, ref webexception);
            }
            public static bool DA_UpdateGST2ATCSCreditReceived(GetRemotClassObject remoteClient, Byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_2ATCSCreditReceived_DALC_UpdateTCSCredit(bData, ref webexception);
            }
            public static DataSet DA_GetGST2ATCSCreditData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.DALC_GSTR2AGetTCSCreditData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// The arguments are the same as for DA_GetGST2ATCSCreditData. Only the server member
            /// differs, the one named for comparison.
            /// </summary>
            public static DataSet DA_GetGST2ATCSCreditForCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.DALC_GSTR2AGetTCSCreditDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
