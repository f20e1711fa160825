/*
 * Forwards Computation_BLL's computation, validation and dashboard reads to the matching members
 * of a GetRemotClassObject, with one small static class per server area, plus helpers that select
 * the database, end the session and show error dialogs. A receiver takes the remote object first
 * and passes its other arguments in the order the server member declares them. It passes the error
 * carrier by ref so the server can fill it. Most receivers then run the carrier through
 * ExceptionCarrier.AsBrasatia, so the caller reads the server's error as a BrasatiaException.
 * Results come back unexamined, so a null or empty DataSet reaches the caller as the server sent
 * it.
 */
using System;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// The server receivers of Computation_BLL, joined to the server object's Computation_DALC_*
    /// members (GetRemotClassObject.OnlineGstr1Gstr2.cs and .ComputationDrCrAdvance.cs). Members declared with
    /// WebtelException hand their carrier back as a BrasatiaException.
    /// </summary>
    public partial class Computation_BLL
    {
        /// <summary>
        /// Fyear and MonthId come first here, while the validation receivers further down take
        /// AssesseeId and PremiseId first, so each class's argument order must follow its own
        /// server member.
        /// </summary>
        static class objComputationDALC
        {
            public static DataSet GetDataComputation(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, int ComputationType, int argtype, int Carry2AData, int Carry2ADate, int IsFrom2A2B, bool RefreshPartyType, ref BrasatiaException.BrasatiaException webexception)
            {
                // All ten arguments go unchanged to Computation_DALC_GetDataComputation1; the
                // Carry2A, IsFrom2A2B and refresh values are not checked here, so their allowed
                // values are whatever that server member accepts.
                DataSet result = remoteClient.Computation_DALC_GetDataComputation1(Fyear, MonthId, Assesseeid, PremiseId, ComputationType, argtype, Carry2AData, Carry2ADate, IsFrom2A2B, RefreshPartyType, ref webexception);
                // Reassigning the carrier after the call means that whatever the server stored in
                // it reaches the caller in the form AsBrasatia returns.
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
        }
        static class objComputationV2DALC
        {
            /// <summary>
            /// Same four keys as GetDataComputation, but without the computation type or the 2A
            /// options; only the server member called differs.
            /// </summary>
            public static DataSet v2GetDataComputation(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet result = remoteClient.Computation_DALC_GetDataComputationV2(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
        }
        static class objComposition_GetData_DALC
        {
            /// <summary>
            /// The composition read takes the same four keys as the V2 read and calls its own
            /// server member.
            /// </summary>
            public static DataSet Computation_GetData_Composition(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet result = remoteClient.Computation_DALC_GetDataComputation_Composition(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
        }
        static class objGet_InvoiceInfoDALC
        {
            /// <summary>
            /// Reads one invoice by its long id alone; no period, assessee or premise is sent.
            /// </summary>
            public static DataSet GetInvoiceData(GetRemotClassObject remoteClient, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet result = remoteClient.DALC_GetInvoiceData(InvoiceId, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
        }
        static class objComputation_GetDebitCreditDataDALC
        {
            /// <summary>
            /// The note id is a double here, unlike the long invoice id above, and is passed on as
            /// it is.
            /// </summary>
            public static DataSet GetDbCrData(GetRemotClassObject remoteClient, double NoteId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet result = remoteClient.DALC_GetDbCrData(NoteId, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
        }
        static class objCheck_Record_Computation_DALC
        {
            public static GST_CheckRecord IfRecordExist(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception, int FormType)
            {
                // Returns the server's GST_CheckRecord directly. FormType comes after the ref
                // carrier because the server member declares it there, and the carrier comes back
                // as the server left it, with no AsBrasatia pass.
                return remoteClient.Computation_DALC_IfRecordExist(AssesseeId, PremiseId, MonthId, Fyear, ref webexception, FormType);
            }
        }
        static class objComputationDashboardDALC
        {
            /// <summary>
            /// The two dashboard reads share one argument list and differ only in the server member
            /// called, one for GSTR1 figures and one for GSTR2.
            /// </summary>
            public static DataSet GetGSTR1DataForDashboard(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet result = remoteClient.Computation_DALCGetGSTR1DataForDashboard(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
            public static DataSet GetGSTR2DataForDashboard(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet result = remoteClient.Computation_DALCGetGSTR2DataForDashboard(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
        }
        static class objComputation_GetInvalidData_DALC
        {
            public static DataSet GetInvalidData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, GSTUtility.DealerType _DealerType, ref BrasatiaException.BrasatiaException webexception)
            {
                // The dealer type enum goes to the server unchanged, along with the usual
                // assessee, premise and period keys.
                DataSet result = remoteClient.Computation_DALC_GetInvalidData(AssesseeId, PremiseId, Fyear, MonthId, _DealerType, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
        }
        static class objComputation_BusinessUnits_DALC
        {
            /// <summary>
            /// The ids are long here, not double, so a caller holding double ids must convert them
            /// before calling.
            /// </summary>
            public static DataSet GetBusinessUnits(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet result = remoteClient.Computation_DALC_BusinessUnits(AssesseeId, PremiseId, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
        }
        static class Check_InvalidData_DALC
        {
            public static bool CheckInvalidData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                // Answers only whether invalid rows exist for the month; fetching the rows
                // themselves is a separate receiver.
                bool result = remoteClient.Computation_DALC_GetCheckInvalidData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                webexception = ExceptionCarrier.AsBrasatia(webexception);
                return result;
            }
            public static DataSet Computation_GetInvalidSalesData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                // A ref argument must have exactly the parameter's type, and this server member's
                // carrier parameter is a WebtelException, so the BrasatiaException is first copied
                // into a local of that type. After the call the local holds the server's result,
                // which is why it, and not the original, is converted back into webexception.
                WebtelException.WebtelException e = webexception;
                DataSet result = remoteClient.Computation_DALC_GetInvalidSalesData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static byte[] Computation_GetInvalidPurchaseData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                // Invalid purchase data comes back as raw bytes rather than a DataSet; turning
                // them into one is left to the caller, and cnvrt_pvals is the converter held in
                // this class.
                byte[] result = remoteClient.Computation_DALC_GetInvalidPurchaseData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class Computation_CheckInvalidDataQrtlyDALC
        {
            /// <summary>
            /// MonthId is a string in the quarterly check, not an int, so the quarter value reaches
            /// the server in whatever text form the caller supplies.
            /// </summary>
            public static bool CheckInvalidDataQrtly(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                bool result = remoteClient.Computation_DALC_GetCheckInvalidDataQrtly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class checkinvaliddatacompositionDALC
        {
            public static bool checkinvaliddatacomposition(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                // The composition variant of the monthly invalid-data check, using the same keys,
                // the same bool answer and the same carrier handling.
                bool result = remoteClient.Computation_DALC_GetCheckInvalidDataComposition(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class Computation_GetInvalidDrCrDataDALC
        {
            public static byte[] Computation_GetInvalidDrCrData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                // Like the purchase list, invalid debit and credit notes arrive as bytes that
                // still need reading into a DataSet.
                byte[] result = remoteClient.Computation_DALC_GetInvalidDrCrNoteData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class Fetch_Validate_Advances_DALC
        {
            /// <summary>
            /// The advance, GSTR2 debit/credit, GSTR2 advance and GSTR4 purchase validations follow
            /// the same copy, call and convert-back pattern, and differ only in the server member
            /// called.
            /// </summary>
            public static DataSet GetInvalidAdvanceData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                DataSet result = remoteClient.Computation_DALC_GetInvalidAdvanceData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class Computation_ValidateGSTR2DrCrDataDALC
        {
            public static DataSet GetInvalidGSTR2DrCrData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                DataSet result = remoteClient.Computation_DALC_GetInvalidGSTR2DrCrData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class Computation_ValidateGSTR2AdvancesDALC
        {
            public static DataSet GetInvalidGSTR2AdvanceData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                DataSet result = remoteClient.Computation_DALC_GetInvalidGSTR2AdvanceData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class Computation_ValidateGSTR4DALC
        {
            public static DataSet GetGSTR4InvalidDataPurchase(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                DataSet result = remoteClient.Computation_DALC_GetGSTR4InvalidPurchaseData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class GetDataComputationQtrlyDALC
        {
            public static DataSet GetDataComputationQtrly(GetRemotClassObject remoteClient, int Fyear, string MonthId, double Assesseeid, double PremiseId, int ComputationType, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                // In the quarterly computation MonthId is again a string and ComputationType is
                // sent, but none of the monthly read's 2A options are.
                DataSet result = remoteClient.Computation_DALC_GetDataComputationQtrly(Fyear, MonthId, Assesseeid, PremiseId, ComputationType, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class ISDCreditDistribution_DALC
        {
            public static DataSet GetDataComputationISD(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                // The ISD read takes long ids and sends assessee and premise before year and
                // month, the reverse of the monthly computation's order.
                DataSet result = remoteClient.Computation_DALC_GetDataComputationISD(Assesseeid, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class Computation_AnnualValuesDALC
        {
            public static DataSet GetComputationAnnualValue(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, long args_fyear, string args_statecode, string ProcedureName, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                // The procedure name and state code are passed through untouched, so the caller's
                // string decides which server procedure runs; this layer does not check either
                // value.
                DataSet result = remoteClient.Computation_DALC_GetComputationAnnual(Assesseeid, PremiseId, args_fyear, args_statecode, ProcedureName, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class SEZ_ELDABEX_Refresh_DALC
        {
            public static DataSet Computation_GetPendingStatusRegSez(GetRemotClassObject remoteClient, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                // Only the year and month are sent, so this pending-status read is not tied to any
                // assessee or premise.
                DataSet result = remoteClient.Computation_GetPendingStatusRegSez(Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }

        /// <summary>The invalid-data lists come as a binary-written DataSet; this reads it back.</summary>
        static class cnvrt_columns_DALC
        {
            /// <summary>
            /// Only forwards to bll_UtilFunction.ConvertDatatableToDataSet; what an empty or
            /// malformed array yields depends on that method.
            /// </summary>
            public static DataSet cnvrt_pvals(byte[] data) { return bll_UtilFunction.ConvertDatatableToDataSet(data); }
        }

        /// <summary>
        /// Createdatabase returns whatever the server object reports for selecting the named
        /// database; nothing here stops a caller from making the next call after a false result.
        /// </summary>
        static class databaseLayer
        {
            /// <summary>Selects the client database on the server object before a call.</summary>
            public static bool Createdatabase(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        }

        static class objDalCommFun
        {
            /// <summary>
            /// Pairs with Createdatabase: select the database, make the calls, then close the
            /// session on the same remote object.
            /// </summary>
            public static void ClseConn(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
        }

        /// <summary>
        /// UserName reads the operating-system account of the running process afresh on every
        /// access; it is not tied to any application login.
        /// </summary>
        static class objClsLoginInfo
        {
            /// <summary>The user signed in to this machine.</summary>
            public static string UserName { get { return Environment.UserName; } }
        }

        static class objErrorHandling
        {
            /// <summary>The server could not be reached: Retry or Cancel.</summary>
            public static DialogResult ShowNetworkError(bll_UtilFunction owner) { return owner.ShowSocketError(); }
            /// <summary>
            /// The owner is both the object called and the argument passed, so the window it closes
            /// is the owner's own.
            /// </summary>
            public static void CloseWindow(bll_UtilFunction owner) { owner.CloseWindow(owner); }
            /// <summary>
            /// The user's button choice is returned, so the caller's retry loop can act on it.
            /// </summary>
            public static DialogResult CatchBlock(bll_UtilFunction owner, Exception ex, string userName, string className, string methodName)
            {
                // For className "Computation_BLL", methodName "GetData" and userName "user1", the
                // caption reads "Computation_BLL.GetData (user1)"; a null part concatenates as
                // empty text.
                return owner.ShowMessageError(ex, className + "." + methodName + " (" + userName + ")");
            }
        }
    }
}
