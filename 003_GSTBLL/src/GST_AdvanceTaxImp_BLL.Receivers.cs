/*
 * Forwards the advance-tax import operations of GST_AdvanceTaxImp_BLL to the remote server object.
 * The calls are grouped in nested static classes. Each method takes the GetRemotClassObject to use
 * and sets its out WebtelException to a fresh instance. It passes that instance by ref to one
 * server member and returns that member's bool or DataSet unchanged, so error detail reaches the
 * caller only through the exception object the server fills. Writes send bytes the caller has
 * already serialised, and reads send the assessee, premise, year and month keys; three instance
 * methods stage a delete-by-Id record through the class's Add... methods.
 */
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_AdvanceTaxImp_BLL, joined to the server object's members (GetRemotClassObject.ComputationDrCrAdvance.cs).</summary>
    public partial class GST_AdvanceTaxImp_BLL
    {
        /// <summary>
        /// Because this class is nested, the name GST_AdvanceTaxImp_DALC used inside
        /// GST_AdvanceTaxImp_BLL binds here before any type of the same name from the imported
        /// GSTDALC namespace, so callers in the class reach the server through these methods.
        /// </summary>
        static class GST_AdvanceTaxImp_DALC
        {
            public static bool InsertAdvanceTaxImport(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                // The out value is assigned before the call because it is then passed by ref,
                // which needs a definitely assigned variable; the server member may fill or
                // replace it.
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_AdvanceTaxImp_DALC_InsertRegMaster(bData, ref webexception);
            }
            /// <summary>
            /// No key is passed, so which advance-tax rows go is decided entirely by the server
            /// member.
            /// </summary>
            public static bool DeleteAdvanceTaxImport(GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_AdvanceTaxImp_DALC_DeleteAdvanceTaxRegister(ref webexception);
            }
            /// <summary>The rows marked for deletion go to the server's advance-tax import delete.</summary>
            public static bool DeleteAdvanceTaxByIdImport(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                // The bytes are sent unread; building and serialising the rows marked for deletion
                // is the caller's step.
                webexception = new WebtelException.WebtelException();
                return remoteClient.AdvanceTaxImp_DALC_DeleteRegMaster(bData, ref webexception);
            }
            public static bool IfDocExistImport(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, long InvoiceId, string InvoiceNo, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.DALC_IfDocExist(AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, ref webexception);
            }
            public static DataSet GetInvoiceDataImport(GetRemotClassObject remoteClient, long InvoiceId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.DALC_GetAdvanceTaxImpInvoiceData(InvoiceId, ref webexception);
            }
            /// <summary>
            /// Deletes one advance by its AdvanceId directly, unlike DeleteAdvanceTaxByIdImport,
            /// which sends serialised rows.
            /// </summary>
            public static bool DeleteAdvanceTaxById(GetRemotClassObject remoteClient, long AdvanceId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.AdvanceTaxImp_DALC_DeleteRecordById(AdvanceId, ref webexception);
            }
            /// <summary>
            /// The keys are double here but long in IfDocExistImport; each value goes to the server
            /// in the type the server member declares.
            /// </summary>
            public static DataSet GetAdvancelistImport(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.AdvanceTaxImp_DALC_GetAdvanceTaxList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// bData is passed unread to the server's update member, and the bool comes back
            /// unchanged.
            /// </summary>
            public static bool UpdateAdvanceTaxImport(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.AdvanceTaxImp_DALC_UpdateAdvanceTax(bData, ref webexception);
            }
        }
        /// <summary>
        /// Reads one advance by Id within an assessee, premise, year and month, returning the
        /// server's DataSet unchanged.
        /// </summary>
        static class AdvanceByIdReader
        {
            public static DataSet GetAdvanceListById(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.AdvanceTaxImp_DALC_GetAdvanceById(AssesseeId, PremiseId, Fyear, MonthId, Id, ref webexception);
            }
        }
        static class GST_ISD_DALC
        {
            /// <summary>The month's advance-tax import rows (the server's only member of this shape).</summary>
            public static DataSet GetISDCurrentData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.AdvanceTaxImp_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>The year's advance-tax import rows (the server's only member of this shape).</summary>
            public static DataSet GetISDCurrentYearData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.AdvanceTaxImp_DALC_GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref webexception);
            }
        }
        /// <summary>
        /// Id is the advance's key; the server's bool is handed back unchanged with the filled
        /// exception.
        /// </summary>
        static class DocUtilizationChecker
        {
            /// <summary>Whether the advance is already used in a debit or credit note.</summary>
            public static bool CheckImportDocInDebitOrCreditNote(GetRemotClassObject remoteClient, long Id, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.DALC_IsDocUtilized(Id, ref webexception);
            }
        }

        /// <summary>
        /// The delete-by-Id staging, in the order DeleteAdvanceTaxRegister(long) calls them: the master
        /// (already marked with its Id and DeleteRow) goes into the open record, then the detail row,
        /// then the record into the list that is serialised, as the Add... methods stage an insert.
        /// </summary>
        void SetAdvanceTaxMasterCommand() { AddAdvanceTaxMaster(); }
        void SetAdvanceTaxDetailCommand() { AddAdvanceTaxDetails(); }
        void SetAdvanceTaxReferenceCommand() { AddAdvancetaxRecord(); }
    }
}
