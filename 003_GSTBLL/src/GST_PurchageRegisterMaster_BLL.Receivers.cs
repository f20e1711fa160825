/*
 * Gathers the purchase register's plumbing into nested static helpers. These cover error and
 * message dialogs, record builders that bind entities into an EntityPChild, compression of record
 * lists into the byte arrays the saves take, and thin receivers that forward each query or save to
 * the GetRemotClassObject client. Most receivers pass the caller's BrasatiaException by ref
 * straight to the server. A few server members report through a WebtelException instead, which is
 * converted with ExceptionCarrier.AsBrasatia before returning. Two list queries receive a byte
 * array and decode it with Multiplicites.GetDataSetFromByte. Several helpers throw
 * NotSupportedException on every call, so a caller reaching them gets that exception instead of a
 * result.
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
    /// The record builders, dialogs and server receivers of GST_PurchageRegisterMaster_BLL, joined to
    /// the business layer's helpers and to the server object's members.
    /// </summary>
    public partial class GST_PurchageRegisterMaster_BLL
    {
        /// <summary>The server could not be reached: Abort gives up the call, Retry tries again, Ignore leaves.</summary>
        DialogResult HandleConnection()
        {
            // The dialog itself comes from ConnectionErrFound. Its DialogResult is returned
            // unchanged, so the caller decides from the button whether to repeat the server call.
            return ConnectionErrFound();
        }

        /// <summary>
        /// Gives DialogResult.Retry a name, so the answer from a connection dialog can be compared
        /// against ConstantHelper.RETRY.
        /// </summary>
        static class ConstantHelper
        {
            public const DialogResult RETRY = DialogResult.Retry;
        }

        /// <summary>
        /// Named integer flags. intFalse and intZero are both 0, and intTrue and intOne are both 1,
        /// so code testing either name of a pair performs the same comparison. intFive is 5.
        /// </summary>
        static class ReturnCode
        {
            public const int intFalse = 0;
            public const int intTrue = 1;
            public const int intZero = 0;
            public const int intOne = 1;
            public const int intFive = 5;
        }

        static class DBAccessControl
        {
            /// <summary>
            /// Switches the remote client to the named database and returns the server's bool
            /// answer. Nothing here checks dbName for null or empty before the call.
            /// </summary>
            public static bool SetCurrentDataBase(GetRemotClassObject remoteClient, string dbName)
            {
                return remoteClient.SelectItaxClient(dbName);
            }
        }

        static class HandleException
        {
            /// <summary>
            /// The owner's ShowMessageError builds and shows the dialog. The button the user chose
            /// is handed back to the caller.
            /// </summary>
            public static DialogResult Handle(bll_UtilFunction owner, Exception ex, string caption)
            {
                return owner.ShowMessageError(ex, caption);
            }
        }

        static class ApplExceptionHandler
        {
            /// <summary>
            /// With no buttons given, MessageBox.Show offers only OK, so the returned DialogResult
            /// carries no real choice.
            /// </summary>
            public static DialogResult Handle(string message)
            {
                return MessageBox.Show(message);
            }
            /// <summary>
            /// Same single-OK box as the overload above, with the caption set on the window title.
            /// </summary>
            public static DialogResult Handle(string message, string caption)
            {
                return MessageBox.Show(message, caption);
            }
        }

        static class XmlOperation
        {
            /// <summary>
            /// Compresses the whole list into one buffer. Serialize.ConvertPDListToSer does the
            /// same for a slice of it.
            /// </summary>
            public static byte[] RetuenByteData(List<EntityPChild> records)
            {
                return GenFunc.CompressToBuffer(records);
            }
        }

        static class Serialize
        {
            /// <summary>The records from start on, count of them, as the byte[] the save takes.</summary>
            public static byte[] ConvertPDListToSer(List<EntityPChild> records, int start, int count)
            {
                // GetRange copies the slice into a new list before compression. For 250 records,
                // start 200 and count 50 give records 200 to 249. Count 60 would run past the end
                // and throw ArgumentException, a negative start or count throws
                // ArgumentOutOfRangeException, and a null list throws NullReferenceException.
                return GenFunc.CompressToBuffer(records.GetRange(start, count));
            }
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        static class SpaceForDimenssion
        {
            /// <summary>
            /// Every call throws NotSupportedException, so callers never receive a value.
            /// </summary>
            public static object IGSTArlist()
            {
                throw new NotSupportedException("SpaceForDimenssion: the encoded table is not part of this source.");
            }
        }

        /// <summary>
        /// The return recalculations run before a purchase is deleted. Their logic is not part of
        /// this source, so they refuse the call (the delete's catch block shows it) rather than send
        /// a delete without them.
        /// </summary>
        static class bllGSTR3b
        {
            /// <summary>
            /// The owner argument is never read. The throw happens before any work, so nothing on
            /// the owner or the server is changed.
            /// </summary>
            public static void CalculateGST(bll_UtilFunction owner) { throw new NotSupportedException("bllGSTR3b.CalculateGST is not part of this source."); }
        }
        static class bllGSTR4_Monthly
        {
            /// <summary>
            /// Throws at once like the other recalculation helpers, leaving the owner untouched.
            /// </summary>
            public static void CalculateGSTR4_monthly(bll_UtilFunction owner) { throw new NotSupportedException("bllGSTR4_Monthly.CalculateGSTR4_monthly is not part of this source."); }
        }
        static class bllGSTR4
        {
            /// <summary>
            /// Throws at once like the other recalculation helpers, leaving the owner untouched.
            /// </summary>
            public static void CalculateGSTR4(bll_UtilFunction owner) { throw new NotSupportedException("bllGSTR4.CalculateGSTR4 is not part of this source."); }
        }

        /// <summary>Builds the queued records: the first entity of a record is its parent, later ones its children.</summary>
        static class DataProcess
        {
            /// <summary>
            /// Parent or child binding is chosen on each call by testing EntParent, so the choice
            /// follows the record's state at that moment. Once EntParent is set, every further
            /// entity passed here is bound as a child.
            /// </summary>
            public static void CreateXMLNode_Item(EntityPChild record, object entity)
            {
                if (record.EntParent == null)
                    bll_UtilFunction.BindDataToParent(record, entity);
                else
                    bll_UtilFunction.BindDataToChild(record, entity);
            }
            /// <summary>
            /// Skips the EntParent test and always binds as a child, even on a fresh record whose
            /// parent is still null.
            /// </summary>
            public static void AddValuesToNode(EntityPChild record, object child)
            {
                bll_UtilFunction.BindDataToChild(record, child);
            }
            public static EntityPChild CreateNewChild() { return new EntityPChild(); }
            public static DataSet CreateNewDataSet() { return new DataSet(); }
            /// <summary>
            /// A non-null DataSet comes back as the same instance, and null becomes a new empty
            /// one. Callers can then read Tables, with a count of zero, without a null check.
            /// </summary>
            public static DataSet NulltoEmpty(DataSet ds) { return ds ?? new DataSet(); }
            /// <summary>
            /// Closes the remote client through CloseClient. Nothing here stops later calls on the
            /// same client.
            /// </summary>
            public static void ReleaseObject(GetRemotClassObject remoteClient) { remoteClient.CloseClient(); }
            /// <summary>
            /// A null exception yields string.Empty rather than throwing, so the message can be
            /// shown or stored without a check.
            /// </summary>
            public static string ReturnErrorMessage(Exception ex) { return ex == null ? string.Empty : ex.Message; }
            /// <summary>
            /// Only the Id is written, through SetId. No other field of the master is touched.
            /// </summary>
            public static void PurchaseRecordInitialSetUp(GST_PurchageRegisterMaster master, long Id) { master.SetId(Id); }
            /// <summary>
            /// Despite the names, NullToZero and its siblings below take no input: each call
            /// returns a new default-constructed entity of its type.
            /// </summary>
            public static GST_PurchageRegisterMaster NullToZero() { return new GST_PurchageRegisterMaster(); }
            public static GST_2purchaseregistermaster NullToZero2() { return new GST_2purchaseregistermaster(); }
            public static GST_2AnnualAction NullToZero3() { return new GST_2AnnualAction(); }
            public static GST_4AnnualAction NullToZero4() { return new GST_4AnnualAction(); }
            public static GST_2AnnualActionIMPG NullToZeroIMPG() { return new GST_2AnnualActionIMPG(); }
            public static GST_2AnnualactionsPAN NullToZeroPAN() { return new GST_2AnnualactionsPAN(); }
            public static GST_ItemwisePurchageRegister Null_To_Empty_ItemwisePurchageRegister() { return new GST_ItemwisePurchageRegister(); }
            public static GST_2itemwisepurchaseregister Null_To_Empty_ItemwisePurchageRegister2() { return new GST_2itemwisepurchaseregister(); }
        }

        static class DataGSTR2_PurchaseRegister
        {
            /// <summary>
            /// Sends the compressed buffer to the server insert with the caller's BrasatiaException
            /// by ref, so any error the server writes lands directly in the caller's variable. The
            /// bool is the server's success answer.
            /// </summary>
            public static bool CDPDSave(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(bData, ref webexception);
            }
            /// <summary>
            /// Calls the same server insert as CDPDSave with the same arguments, so both save paths
            /// reach the server identically.
            /// </summary>
            public static bool FDDClientPDSave(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(bData, ref webexception);
            }
            public static bool UpdateTransactions(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                // The update takes the same compressed buffer format that the insert does.
                return remoteClient.PurchageRegisterMaster_DALC_UpdatePurchaseRegister(bData, ref webexception);
            }
            public static bool DeleteTransactions(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchaseRegisterMaster_DALC_DeletePurchaseRegister(bData, ref webexception);
            }
            /// <summary>
            /// Takes no buffer and no ids, so which rows go is decided entirely by the server
            /// member.
            /// </summary>
            public static bool DeleteTransactionsCons(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_DeletePurchageRegister(ref webexception);
            }
            public static DataSet GetPD(GetRemotClassObject remoteClient, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.DALC_GetPurchageInvoiceData(InvoiceId, ref webexception);
            }
            public static DataSet GetInvoiceDatPurcahse2A(GetRemotClassObject remoteClient, long _AsseesseID, long _PremiseID, int _MonthId, int _Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.DALC_GetPurchageInvoiceData2A(_AsseesseID, _PremiseID, _MonthId, _Fyear, ref webexception);
            }
            /// <summary>
            /// Assessee and premise ids travel as double here, while GetPD and the annual readers
            /// use long. Each is passed to the server in the type its member declares.
            /// </summary>
            public static bool Check2AInvoiceexist(GetRemotClassObject remoteClient, double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.Check2AInvoiceexist(AsseseeId, Premiseid, Fyear, Monthid, ref webexception);
            }
            public static DataSet GetInvoiceList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetInvoiceListForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                // This server member returns a byte array rather than a DataSet. It is decoded
                // here so callers get a DataSet like the other list queries.
                byte[] result = remoteClient.GSTR2GetInvoiceListForApproval(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception);
                return Multiplicites.GetDataSetFromByte(result);
            }
            public static DataSet GetGSTR2ASettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2AGetSettledInvoices(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception);
            }
            public static DataSet GetPartyWithInvoice(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetPartyWithInvoice(AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, ref webexception);
            }
            public static DataSet GetUnMappedPartyWithInvoice(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetUnMappedPartyWithInvoice(AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, IsISD, ref webexception);
            }
            public static DataSet GetUnMappedVendors(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetUnMappedParty(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetDataInvoiceslistCons(GetRemotClassObject remoteClient, int filtertype, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                // Also returns bytes, decoded the same way. filtertype goes first, ahead of the
                // ids.
                byte[] result = remoteClient.PurchageRegisterMaster_DALC_GetInvoicelistCons(filtertype, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                return Multiplicites.GetDataSetFromByte(result);
            }
            public static DataSet GetDataInvoiceslistConsRatewise(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetInvoicelistConsRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// Queries by fiscal year alone, with no month argument.
            /// </summary>
            public static DataSet GetVendorStatus(GetRemotClassObject remoteClient, long AssesseeID, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetVendorStatusData(AssesseeID, PremiseId, Fyear, ref webexception);
            }
        }

        static class DataGSTR3b_Table3_1
        {
            /// <summary>
            /// Returns only the server's bool rather than a data set.
            /// </summary>
            public static bool GetCFSData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_PurchaseRegisterMaster_DALC_GetCFSData(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
            }
            public static bool GetSNOData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_PurchaseRegisterMaster_DALC_GetSNOData(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
            }
        }

        static class DataGSTR2_Annual
        {
            /// <summary>
            /// MonthFrom and MonthTo are passed through as given. No check here that the range is
            /// in order.
            /// </summary>
            public static DataSet GetAnnualData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualy(Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
            }
            public static DataSet GetPremiseName(GetRemotClassObject remoteClient, long Assesseeid, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GetRemote_PremiseName(Assesseeid, ref webexception);
            }
            public static DataSet GetAnnualDataNew(GetRemotClassObject remoteClient, int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualy2A(Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
            }
            public static DataSet GetAnnualIMPGData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPG(Assesseeid, PremiseId, Fyear, ref webexception);
            }
            public static DataSet GetAnnualIMPGSEZData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                // This server member reports through a WebtelException, so a fresh one is sent and
                // then converted. The caller's incoming webexception is replaced by the converted
                // value, not merged with it.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPGSEZ(Assesseeid, PremiseId, Fyear, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }

        static class DataGSTR4_Annual
        {
            public static DataSet GetAnnualData_4(GetRemotClassObject remoteClient, int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetGSTR_4ADataAnnualy2A(Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
            }
        }

        static class Gstr3BValidationReader
        {
            public static DataSet GetGSTR3BValData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, string StateCode, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetGSTR3BValidationData(Assesseeid, PremiseId, Fyear, MonthId, StateCode, ref webexception);
            }
        }

        static class Gstr3BQuarterlyValidationReader
        {
            /// <summary>
            /// MonthId is a string here, unlike the int month of the monthly validation reader. The
            /// WebtelException is converted as in GetAnnualIMPGSEZData.
            /// </summary>
            public static DataSet GetGSTR3BQuarterlyValData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, string MonthId, string StateCode, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.PurchageRegisterMaster_DALC_GetGSTR3BValidationDataQuarterly(Assesseeid, PremiseId, Fyear, MonthId, StateCode, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }

        static class DataGSTR2A_Imp_Check
        {
            public static DataSet CheckGSTR2ATrans(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_CheckGSTR2ATrans(Assesseeid, PremiseId, Fyear, ref webexception);
            }
            /// <summary>
            /// Two overloads share this name. This one filters by assessee and premise, and the
            /// next by form type without ids.
            /// </summary>
            public static DataSet CheckGSTR2ATransMonthly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_CheckGSTR2ATransMonthly(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet CheckGSTR2ATransMonthly(GetRemotClassObject remoteClient, int Fyear, int MonthId, int formType, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_CheckGSTR2ATransMonthly(Fyear, MonthId, formType, ref webexception);
            }
            /// <summary>
            /// Takes no exception carrier, so server errors cannot reach the caller through a ref
            /// value here.
            /// </summary>
            public static DataSet Check202001Data(GetRemotClassObject remoteClient)
            {
                return remoteClient.PurchageRegisterMaster_DALC_GetPurchaseJan2020Data();
            }
            /// <summary>The server object holds no member that takes this upload; the call is refused.</summary>
            public static bool Check20201Upload(GetRemotClassObject remoteClient, ArrayList arlist, ref BrasatiaException.BrasatiaException webexception)
            {
                // Throws before reading arlist or assigning webexception, so the ref variable
                // keeps whatever the caller passed in.
                throw new NotSupportedException("Check20201Upload: the server object has no member for this upload.");
            }
        }

        static class DataGSTR_CDNR
        {
            public static DataSet GetDownloadedMonthList(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchaseRegisterMaster_DALC_GetDownloadedCDNRmonthList(AssesseeId, PremiseId, Fyear, ref webexception);
            }
        }

        static class DataLedgerMaster
        {
            /// <summary>
            /// The ArrayList is passed to the server as is. Its contents are not checked or copied
            /// here.
            /// </summary>
            public static DataSet GetDataByTransType(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchaseRegisterMaster_DALC_GetDataSet(AssesseeId, PremiseId, Fyear, MonthId, AL, ref webexception);
            }
        }

    }
}
