/*
 * Adds extension methods on GetRemotClassObject so GST_DebitCreditNoteRegisterEinv_BLL can call
 * the e-invoice note members through short names. Each one sets its out WebtelException to a new
 * instance and passes it by ref straight to the server member, with no conversion. The caller
 * therefore gets back whatever the server leaves in it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server object's members under the names GST_DebitCreditNoteRegisterEinv_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        /// <summary>
        /// The two InsertDrCrEinv overloads are chosen by argument type: a List of EntityPChild
        /// goes to GST_DebitCreditNoteMasterEinv_DALC_InsertCrDr2, and a byte array goes to
        /// GST_DebitCreditNoteMasterEinv_DALC_InsertCrDr.
        /// </summary>
        public static bool InsertDrCrEinv(this GetRemotClassObject remoteClient, List<EntityPChild> rows, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            return remoteClient.GST_DebitCreditNoteMasterEinv_DALC_InsertCrDr2(rows, ref webexception);
        }
        public static bool InsertDrCrEinv(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            return remoteClient.GST_DebitCreditNoteMasterEinv_DALC_InsertCrDr(bData, ref webexception);
        }
        /// <summary>
        /// GetInvoiceList and GetDebitCreditNoteMaster take the same four keys but reach different
        /// members, GetDbCrList and GetDrCrNoteMaster.
        /// </summary>
        public static DataSet GetInvoiceList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            return remoteClient.GST_DebitCreditNoteMasterEinv_DALC_GetDbCrList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet GetDebitCreditNoteMaster(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            return remoteClient.GST_DebitCreditNoteMasterEinv_DALC_GetDrCrNoteMaster(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
