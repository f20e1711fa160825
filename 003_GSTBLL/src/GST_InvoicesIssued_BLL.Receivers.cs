/*
 * Routes the invoice-issued work of GST_InvoicesIssued_BLL to the remote object. dalc selects or
 * closes the server database and creates empty containers, including a new GST_InvoicesIssued
 * entity on each call. DALC_GST_InvoicesIssued inserts, updates and deletes records, reads
 * monthly, print, quarterly and GSTR1 data, and checks quarterly save state. Every data call fills
 * a locally created server-side exception object and keeps the server's result. Only then does it
 * convert the exception into the caller's type through ExceptionCarrier.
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
    /// <summary>The server receivers of GST_InvoicesIssued_BLL, joined to the server object's members.</summary>
    public partial class GST_InvoicesIssued_BLL
    {
        static class dalc
        {
            public static bool ConnectToDB(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
            public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
            /// <summary>
            /// A new DataSet per call, so callers never share one container.
            /// </summary>
            public static DataSet GetEmptyDataSet() { return new DataSet(); }
            public static EntityPChild GetEmptyEntityPChild() { return new EntityPChild(); }
            public static GST_InvoicesIssued GetEmptyGST_InvoicesIssued() { return new GST_InvoicesIssued(); }
        }
        static class DALC_GST_InvoicesIssued
        {
            /// <summary>
            /// If the remote call throws, the conversion line never runs, so the caller's
            /// webexception keeps whatever value it had before.
            /// </summary>
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_InvoicesIssued_DALC_InsertGST_InvoicesIssued(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Follows the same pattern as Insert but calls the server's update member.
            /// </summary>
            public static bool UpdateInvoiceIssued(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.InvoicesIssued_DALC_updateInvoicesIssued(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Deletes by a single ID, passed as double, rather than by assessee and period.
            /// </summary>
            public static bool DeleteInvoiceIssued(GetRemotClassObject remoteClient, double ID, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.InvoicesIssued_DALC_DeleteInvoicesIssued(ID, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Takes year and month as double, while IsSavedQtrly and GetGSTR1Data take them as
            /// int, so callers must match the type of the method they use.
            /// </summary>
            public static DataSet GetInvoiceIssuedData(GetRemotClassObject remoteClient, double AssesseeID, double PremiseID, double FYear, double MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_InvoicesIssued_DALC_GetDataGST_InvoicesIssuedListByAssesseeIDPremiseIDFYear(AssesseeID, PremiseID, FYear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Same arguments as GetInvoiceIssuedData, but reaches the server's print-data member.
            /// </summary>
            public static DataSet GetInvoicedDataForPrint(GetRemotClassObject remoteClient, double AssesseeID, double PremiseID, double FYear, double MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.Getdatainvoiceforprint(AssesseeID, PremiseID, FYear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Uses long ids and an int year and month, unlike the double-typed readers above.
            /// </summary>
            public static bool IsSavedQtrly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.InvoicesIssued_DALC_IsSavedQtrly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// MonthId is a string here, unlike the int in the sibling readers, and is passed to
            /// the server unchanged.
            /// </summary>
            public static DataSet GetDataQtrly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.InvoicesIssued_DALC_GetDataQtrly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Returns the server's GSTR1 DataSet for one month, with an int MonthId as in
            /// IsSavedQtrly.
            /// </summary>
            public static DataSet GetGSTR1Data(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.InvoicesIssued_DALC_GetGSTR1Data(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
