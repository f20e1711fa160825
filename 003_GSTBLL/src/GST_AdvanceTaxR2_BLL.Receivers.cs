/*
 * Forwards the advance-tax R2 operations of GST_AdvanceTaxR2_BLL to the remote server object,
 * grouped in two nested static classes. Each method creates a fresh BrasatiaException and passes
 * it by ref to one server member. After the call it converts that exception with
 * ExceptionCarrier.AsWebtel and hands the result to the caller as the out WebtelException,
 * returning the server's bool or DataSet unchanged. Callers therefore deal with WebtelException
 * while the server member works with BrasatiaException. Writes send already-serialised bytes, and
 * reads send the assessee, premise, year and month keys.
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
    /// <summary>The server receivers of GST_AdvanceTaxR2_BLL, joined to the server object's members.</summary>
    public partial class GST_AdvanceTaxR2_BLL
    {
        /// <summary>
        /// Nested, so inside GST_AdvanceTaxR2_BLL this name resolves here before any same-named
        /// type from the imported GSTDALC namespace.
        /// </summary>
        static class GST_AdvanceTaxImpR2_DALC
        {
            public static bool InsertAdvanceTaxImportR2(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The result is held in a local so the exception can be converted before
                // returning; if the remote call throws, no conversion runs and the throw reaches
                // the caller.
                bool result = remoteClient.GST_AdvanceTaxR2_DALC_InsertRegMaster(bData, ref e);
                // Conversion runs after the call, so it carries whatever the server wrote into e,
                // or the fresh instance if the server left it alone.
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// No key is passed; the server member alone decides which rows it deletes.
            /// </summary>
            public static bool DeleteAdvanceTaxR2Import(GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_AdvanceTaxR2_DALC_DeleteAdvanceTaxRegister(ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetInvoiceDataImportR2(GetRemotClassObject remoteClient, long InvoiceId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetAdvanceTaxR2InvoiceData(InvoiceId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetAdvancelistImportR2(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetAdvanceTaxR2List(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Deletes one R2 advance by Id, with no serialised rows involved.
            /// </summary>
            public static bool DeleteAdvanceTaxR2ById(GetRemotClassObject remoteClient, long Id, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_AdvanceTaxR2_DALC_DeleteAdvanceTaxR2ById(Id, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Month read: the assessee, premise, year and month keys go to the server unchanged,
            /// and the DataSet returns as the server gives it.
            /// </summary>
            public static DataSet GetAdvanceTaxR2CurrentData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_AdvanceTaxR2_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Same as the month read but without MonthId, so the server member receives only the
            /// year keys.
            /// </summary>
            public static DataSet GetAdvanceTaxR2CurrentYearData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_AdvanceTaxR2_DALC_GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        /// <summary>
        /// Holds only the update receiver; it follows the same convert-after-call pattern as the
        /// class above.
        /// </summary>
        static class TmpGST_AdvanceTaxImpR2_DALC
        {
            public static bool UpdateAdvanceTaxImportR2(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_AdvanceTaxR2_DALC_UpdateAdvanceTaxRegister(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
