/*
 * Server receivers for GST_2AISDCreditReceived_BLL: an insert, an update and a compare list of ISD
 * credit received. Each method creates its WebtelException out value before the call, and the
 * server member fills that object directly, with no conversion.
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
    /// <summary>The server receivers of GST_2AISDCreditReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2AISDCreditReceived_BLL
    {
        static class db
        {
            public static bool DA_InsertISDCreditReceived(GetRemotClassObject remoteClient, Byte[] bData, out WebtelException.WebtelException webexception)
            {
                // The out parameter gets a new object first because C# will not pass an unassigned
                // out parameter by ref. The server member then receives that object as it is.
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_2AISDCreditReceived_DALC_Insert(bData, ref webexception);
            }
            public static bool DA_UpdateISDCreditReceived(GetRemotClassObject remoteClient, Byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_2AISDCreditReceived_DALC_Update(bData, ref webexception);
            }
            /// <summary>
            /// The arguments keep the server member's order: assessee, premise, year, month. The
            /// DataSet comes back unchanged.
            /// </summary>
            public static DataSet DA_GetGSTR_2AISDListForCompare(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_2AISDCreditReceived_DALC_GetISDListForCompare(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
