/*
 * Connects the 2B purchase register logic to the remote server through nested static classes of
 * one-call receivers, with helpers for the lost-server and error dialogs, for closing the client
 * and for encoding records. A receiver with an out BrasatiaException hands the server member a new
 * holder by ref and then assigns it to the out parameter, so the caller's earlier value never
 * survives a returning call. Where the server member reports through a WebtelException, the holder
 * is converted with ExceptionCarrier.AsBrasatia before it is assigned. Two receivers get bytes
 * back and rebuild a DataSet with Multiplicites.GetDataSetFromByte. The rest return the server's
 * DataSet or bool as is.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>
    /// The dialogs, record serialisation and server receivers of GST_PurchageRegisterMaster2B_BLL,
    /// joined to the business layer's helpers and to the server object's members.
    /// </summary>
    public partial class GST_PurchageRegisterMaster2B_BLL
    {
        /// <summary>The server could not be reached: Abort gives up the call, Retry tries again, Ignore leaves.</summary>
        static DialogResult ShowRetryMessageBox(bll_UtilFunction owner) { return owner.ConnectionErrFound(); }

        /// <summary>Ends the application unless the user's last answer to the lost server was Retry.</summary>
        static void HandleNetworkError(bll_UtilFunction owner) { owner.StopPrg(); }

        /// <summary>
        /// Returns the owner's error dialog result unchanged, so a caller can branch on the button
        /// the user chose.
        /// </summary>
        static DialogResult GSTExceptionMessageBox(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }

        /// <summary>
        /// Forwards to CloseClient; nothing here resets the object or guards against a second
        /// close.
        /// </summary>
        static void CloseCon(GetRemotClassObject remoteClient) { remoteClient.CloseClient(); }

        /// <summary>
        /// Encodes with GenFunc.CompressToBuffer, while Get2BISerializeGenericInsertQueryList uses
        /// bll_Util.ObjectToByteArray. Bytes from one encoder should only go where that encoder's
        /// output is taken.
        /// </summary>
        static byte[] Serialize(List<EntityPChild> records) { return GenFunc.CompressToBuffer(records); }

        /// <summary>No setting of this source marks the client as an outlet, so records go in one payload.</summary>
        static bool lIsOutlet(GetRemotClassObject remoteClient) { return false; }

        /// <summary>The preference list is not part of this source; the call is refused.</summary>
        static ArrayList GetPreference()
        {
            throw new NotSupportedException("GetPreference: the preference list is not part of this source.");
        }

        /// <summary>
        /// Convert.ToInt32 turns a null element into 0 and a string "12" into 12. It rounds a
        /// double to the nearest even integer, so 3.6 gives 4 and 2.5 gives 2. A non-numeric string
        /// throws FormatException, and an index past the end throws ArgumentOutOfRangeException.
        /// </summary>
        static int GetArrayValue_IArrayList(ArrayList values, int index) { return Convert.ToInt32(values[index]); }

        /// <summary>The encoded table is not part of this source; this holder exists only so that its callers compile.</summary>
        static class GSTPreference
        {
            public static int ReturnPeriodPriviousPeriod { get { return default(int); } }
            public static int ASSId { get { return default(int); } }
            public static int PId { get { return default(int); } }
            public static int FY { get { return default(int); } }
            public static int MId { get { return default(int); } }
        }

        static class objPurchageRegister2B_DAL
        {
            /// <summary>
            /// A local holder is made rather than reading webexception, because C# forbids reading
            /// an out parameter before it is assigned.
            /// </summary>
            public static bool InsertPurchageRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.PurchageRegisterMaster2B_DALC_InsertPurchageRegisterMaster2B(bData, ref e);
                webexception = e;
                return result;
            }
            public static bool UpdatePurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // The update member reports through a WebtelException, so its holder is converted.
                // The insert above gives the Brasatia holder to the server directly.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST2BPurchage_DALC_UpdatePurchaseRegister2B(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetInvoiceData(GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Fetches one 2B invoice by id; the overload below fetches 2A data for a whole
                // month.
                DataSet result = remoteClient.DALC_GetPurchageInvoiceData2B(InvoiceId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetInvoiceData(GetRemotClassObject remoteClient, long _AsseesseID, long _PremiseID, int _MonthId, int _Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The arguments go as MonthId then Fyear, the reverse of most receivers here. The
                // order is passed through unchanged, so callers must give the month before the
                // year.
                DataSet result = remoteClient.DALC_GetPurchageInvoiceData2A(_AsseesseID, _PremiseID, _MonthId, _Fyear, ref e);
                webexception = e;
                return result;
            }
            public static bool Check2AInvoiceexist(GetRemotClassObject remoteClient, double AsseseeId, double Premiseid, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Returns the server's bool for the period as is; the ids travel as double.
                bool result = remoteClient.Check2AInvoiceexist(AsseseeId, Premiseid, Fyear, Monthid, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetInvoiceList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetInvoiceListForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The server returns bytes here, not a DataSet. The holder is assigned first, and
                // then the bytes are rebuilt into a DataSet.
                byte[] result = remoteClient.GSTR2GetInvoiceListForApproval(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref e);
                webexception = e;
                return Multiplicites.GetDataSetFromByte(result);
            }
            /// <summary>The server object holds no member that deletes 2B purchase records; the call is refused.</summary>
            public static bool DeletePurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                throw new NotSupportedException("The server object has no member that deletes 2B purchase records.");
            }
            /// <summary>The server object holds no member that deletes 2B purchase records; the call is refused.</summary>
            public static bool DeletePurchaseRegister(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                throw new NotSupportedException("The server object has no member that deletes 2B purchase records.");
            }
            public static byte[] Get2BISerializeGenericInsertQueryList(List<GST_GenericInsertQuery> rows)
            {
                return bll_Util.ObjectToByteArray(rows);
            }
        }

        /// <summary>
        /// Each receiver in this class gives the Brasatia holder straight to its server member, and
        /// none converts a WebtelException.
        /// </summary>
        static class GSTR3BValidation_DAL
        {
            public static DataSet GetGSTR2ASettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2AGetSettledInvoices(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetUnMappedPartyWithInvoice(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // TransactionType goes ahead of IsISD, matching the server member's argument
                // order.
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetUnMappedPartyWithInvoice(AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, IsISD, ref e);
                webexception = e;
                return result;
            }
            public static bool GetCFSData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The CFS check and the SNO check below share one argument shape, and each returns
                // only the server's bool.
                bool result = remoteClient.GST_PurchaseRegisterMaster_DALC_GetCFSData(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref e);
                webexception = e;
                return result;
            }
            public static bool GetSNOData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_PurchaseRegisterMaster_DALC_GetSNOData(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetGSTR3BValidationData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, string StateCode, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // StateCode is passed on as text with no check of its form here.
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetGSTR3BValidationData(Assesseeid, PremiseId, Fyear, MonthId, StateCode, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetPartyWithInvoice(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, TransactionType obj_TransType, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetPartyWithInvoice(AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetUnMappedParty(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetUnMappedParty(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
        }

        static class GSTR2Reports_DAL
        {
            public static DataSet GetBLL_PremiseName(GetRemotClassObject remoteClient, long Assesseeid, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Takes only the assessee id and returns the server's DataSet unchanged.
                DataSet result = remoteClient.GetRemote_PremiseName(Assesseeid, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetGSTR2ADataAnnualy(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualy(Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetGSTR2ADataAnnualyNew(GetRemotClassObject remoteClient, int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Unlike GetGSTR2ADataAnnualy above, this adds a Module argument, passed first,
                // and calls the 2A-suffixed server member; MonthFrom and MonthTo pass through
                // unchanged.
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualy2A(Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref e);
                webexception = e;
                return result;
            }
        }

        static class GSTR1Reports_DAL
        {
            public static DataSet GetDataInvoiceslistCons(GetRemotClassObject remoteClient, int filtertype, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // As in GetInvoiceListForApproval, the server returns bytes, and they are rebuilt
                // into a DataSet after the holder is assigned.
                byte[] result = remoteClient.PurchageRegisterMaster_DALC_GetInvoicelistCons(filtertype, AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return Multiplicites.GetDataSetFromByte(result);
            }
            public static DataSet GetDataInvoiceslistConsRatewise(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                // An out parameter must be assigned before it can be passed by ref, so it is set
                // to a new holder first and then handed straight to the server, with no local
                // copy.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.PurchageRegisterMaster_DALC_GetInvoicelistConsRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetDownloadedCDNRmonthList(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.PurchaseRegisterMaster_DALC_GetDownloadedCDNRmonthList(AssesseeId, PremiseId, Fyear, ref e);
                webexception = e;
                return result;
            }
        }

        /// <summary>
        /// In this class only the summary receiver uses the Brasatia holder directly. The other
        /// seven call server members that report through a WebtelException and convert the holder
        /// before assigning it.
        /// </summary>
        static class GSTR2B_DAL
        {
            public static DataSet GetGSTR2BSummaryConsolidated(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int args_fyear, int args_month, int args_eligibilty, int args_ReturnPeriod2B, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // All six values pass through in order to the server member, with args_eligibilty
                // and args_ReturnPeriod2B last.
                DataSet result = remoteClient.PurchageRegisterMaster2B_DALC_GetGSTR2BSummaryConsolicated(Assesseeid, PremiseId, args_fyear, args_month, args_eligibilty, args_ReturnPeriod2B, ref e);
                webexception = e;
                return result;
            }
            public static DataSet Get2BInvoiceListMonthlyComparision(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, int IsISD, int Carry2BData, int Carry2BDate, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // Carry2BData and Carry2BDate follow IsISD and go to the server unchanged, as in
                // the DrCr receiver below.
                DataSet result = remoteClient.GST2BPurchage_DALC_Get2BInvoiceListMonthlyComparision(Assesseeid, PremiseId, Fyear, MonthId, IsISD, Carry2BData, Carry2BDate, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet Get2BDrCrListMonthlyComparision(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, int IsISD, int Carry2BData, int Carry2BDate, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST2BPurchage_DALC_Get2BDrCrListMonthlyComparision(Assesseeid, PremiseId, Fyear, MonthId, IsISD, Carry2BData, Carry2BDate, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet Get2B_SettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // The ids are double here but long in Get2B_SettledNotes below, so callers must
                // match each signature.
                DataSet result = remoteClient.GST2BPurchage_DALC_Get2B_SettledInvoices(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet Get2B_SettledNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST2BPurchage_DALC_Get2B_SettledNotes(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet Get2BInvoiceListForApprovalItem(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, out BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // The holder sits ahead of Carry2AData and Carry2ADate, both in this signature and
                // in the server call, so callers put the out argument in the middle.
                DataSet result = remoteClient.GST2BPurchage_DALC_InvoiceListForMonthlyApprovalItem(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref e, Carry2AData, Carry2ADate);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet Get2BDrCrListForApprovalItem(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, out BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST2BPurchage_DALC_DrCrListForMonthlyApprovalItem(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref e, Carry2AData, Carry2ADate);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool Get2BInsertGenericList(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // Sends the encoded bytes and returns the server's bool; the holder is converted
                // even when the result is false.
                bool result = remoteClient.GST2BPurchage_DALC_InsertGeneric(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }

        static class GSTR3BReport_DAL
        {
            public static DataSet CheckGSTR2ATransMonthly(GetRemotClassObject remoteClient, int Fyear, int MonthId, int formType, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Unlike the Common_DAL method of the same name, this sends no assessee or premise
                // id: only year, month and formType go to the three-argument server member.
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_CheckGSTR2ATransMonthly(Fyear, MonthId, formType, ref e);
                webexception = e;
                return result;
            }
        }

        static class GSTR4_DAL
        {
            public static DataSet GetGSTR_4ADataAnnualy(GetRemotClassObject remoteClient, int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Module goes first, as in GetGSTR2ADataAnnualyNew, followed by the ids and the
                // month span.
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetGSTR_4ADataAnnualy2A(Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref e);
                webexception = e;
                return result;
            }
        }

        static class Common_DAL
        {
            public static DataSet CheckGSTR2ATrans(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Year-wide check. The monthly one below adds MonthId and calls the server member
                // that takes four values.
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_CheckGSTR2ATrans(Assesseeid, PremiseId, Fyear, ref e);
                webexception = e;
                return result;
            }
            public static DataSet CheckGSTR2ATransMonthly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_CheckGSTR2ATransMonthly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetVendorStatusData(GetRemotClassObject remoteClient, long AssesseeID, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetVendorStatusData(AssesseeID, PremiseId, Fyear, ref e);
                webexception = e;
                return result;
            }
            public static DataSet CheckPurchase202001Data(GetRemotClassObject remoteClient)
            {
                // Unlike the others in this class, this takes no error holder: the server member
                // takes no arguments, and its DataSet is returned as is.
                return remoteClient.PurchageRegisterMaster_DALC_GetPurchaseJan2020Data();
            }
            /// <summary>The server object holds no member that takes this upload; the call is refused.</summary>
            public static bool Purchase202001Data(GetRemotClassObject remoteClient, ArrayList preferences, out BrasatiaException.BrasatiaException webexception)
            {
                throw new NotSupportedException("Purchase202001Data: the server object has no member for this upload.");
            }
        }

        static class Purchase2_DAL
        {
            public static DataSet GetDataInvoiceslist(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Calls the 2B-named server member; TransactionType passes through unchanged.
                DataSet result = remoteClient.GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslist(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetDataInvoiceslistYearly(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The yearly variant has no month or transaction type, only the ids and Fyear.
                DataSet result = remoteClient.GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslistYearly(Assesseeid, PremiseId, Fyear, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetDataSet(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The ArrayList goes to the server as is; its contents and length are not checked
                // here.
                DataSet result = remoteClient.PurchaseRegisterMaster_DALC_GetDataSet(AssesseeId, PremiseId, Fyear, MonthId, AL, ref e);
                webexception = e;
                return result;
            }
        }

    }
}
