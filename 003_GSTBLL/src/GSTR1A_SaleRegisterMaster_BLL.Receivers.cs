/*
 * Forwards the GSTR-1A sale register calls of its business class to a remote client object through
 * a nested helper with no state. Database selection, closing, insert, update, single-invoice read,
 * duplicate-number check and the compare list each map to one remote member. Apart from the two
 * connection calls, each builds a new WebtelException and lets the remote member fill it by ref.
 * It then returns that exception, converted by ExceptionCarrier.AsBrasatia, as an out
 * BrasatiaException alongside the remote member's own result.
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
    /// <summary>The server receivers of GSTR1A_SaleRegisterMaster_BLL, joined to the server object's members.</summary>
    public partial class GSTR1A_SaleRegisterMaster_BLL
    {
        /// <summary>
        /// Readonly and created with the business object; since ObjDalcCalls keeps no fields,
        /// sharing it across calls carries nothing over between them.
        /// </summary>
        readonly ObjDalcCalls objDalc = new ObjDalcCalls();

        sealed class ObjDalcCalls
        {
            /// <summary>
            /// Returns SelectDatabase's bool unchanged; the caller decides what a false result
            /// means.
            /// </summary>
            public bool OpenWithClientDBName(GetRemotClassObject remoteClient, string dbName)
            {
                return remoteClient.SelectDatabase(dbName);
            }
            public void GSTR1A_Close(GetRemotClassObject remoteClient)
            {
                remoteClient.CloseConnection();
            }
            /// <summary>
            /// The out exception is set only after the remote call returns, so a thrown exception
            /// leaves the caller with no converted value.
            /// </summary>
            public bool GSTR1A_InsertSaleRegisterMaster(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.DALC_InsertSaleRegisterMaster1A(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public bool GSTR1A_UpdateSaleRegisterMaster(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GSTR1A_SaleRegisterMaster_DALC_UpdateSaleRegisterMaster1A(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GSTR1A_GetInvoiceData(GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetSaleInvoiceData1A(InvoiceId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// InvoiceId and InvoiceNo go to the remote member in that order; what counts as a
            /// match is decided there.
            /// </summary>
            public bool GSTR1A_CheckIfInvoiceNoExist(GetRemotClassObject remoteClient, long InvoiceId, string InvoiceNo, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.DALC_IfInvoiceExist1A(InvoiceId, InvoiceNo, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GST1A_GetInvoiceListForCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR1A_SaleRegisterMaster_DALC_GST1A_GetInvoiceDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
