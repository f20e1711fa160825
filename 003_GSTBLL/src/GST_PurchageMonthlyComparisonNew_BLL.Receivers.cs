/*
 * Joins the business methods of GST_PurchageMonthlyComparisonNew_BLL to the remote server object.
 * Static helpers supply the error captions, the server's database kind, fresh entity records and
 * list slices. Three hooks throw NotSupportedException on every call. The receivers are grouped
 * into GSTR-2 invoices, the 2A purchase register, 2A and GSTR-2 debit/credit notes, and 2B lists,
 * and each forwards one call to a single GetRemotClassObject member passed in by the caller. They
 * keep no state, so the caller owns the remote client and its selected database, and errors come
 * back through the caller's ref WebtelException rather than as thrown exceptions.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// The record builders, captions and server receivers of GST_PurchageMonthlyComparisonNew_BLL,
    /// joined to the server object's members.
    /// </summary>
    public partial class GST_PurchageMonthlyComparisonNew_BLL
    {
        /// <summary>
        /// The captions of this class's error dialogs. The encoded table is not part of this source;
        /// this loader exists only so that its callers compile. Its captions answer null (default):
        /// they are read inside catch blocks, where a throw would escape the business method.
        /// </summary>
        static class MessageConstants
        {
            /// <summary>
            /// Each caption getter runs on every read and yields null. C# string concatenation
            /// treats a null operand as empty, so a message built as caption plus text shows just
            /// the text.
            /// </summary>
            public static string CONSQLNativeErrorMgs { get { return default(string); } }
            public static string consql51Mgs { get { return default(string); } }
            public static string CONSQLAddInvToSet { get { return default(string); } }
            public static string CONSQLPurchsaeUpdate { get { return default(string); } }
            public static string CONSQLPurchaseDelete { get { return default(string); } }
            public static string CONSQLDeletePurchase { get { return default(string); } }
            public static string CONSQLDEPurchase { get { return default(string); } }
            public static string CONSQLPComdb { get { return default(string); } }
            public static string CheckMasterTables { get { return default(string); } }
            public static string CONSQLGetInvAppr { get { return default(string); } }
            public static string CONSQLDrCrComp { get { return default(string); } }
        }

        /// <summary>The application module asked for: the database the server keeps its data in.</summary>
        static class AppModule
        {
            /// <summary>
            /// The only module number GetAppModuleDescription accepts; any other number makes it
            /// throw before the server is asked.
            /// </summary>
            public const int RelID = 1;
        }

        static class bllcommondata
        {
            /// <summary>The description of the module: for RelID the server's database kind, as the server names it ("mssql" or "mysql").</summary>
            public static string GetAppModuleDescription(int module)
            {
                // Checks the module before any server call. For example,
                // GetAppModuleDescription(1) reaches the server, while GetAppModuleDescription(2)
                // throws ArgumentOutOfRangeException naming the module parameter.
                if (module != AppModule.RelID)
                    throw new ArgumentOutOfRangeException("module");
                // Builds a new GetRemotClassObject on each call instead of using an instance
                // field, so nothing is cached here between calls and every caller gets a fresh
                // answer.
                return new GetRemotClassObject().GetConfigDBName();
            }
        }

        /// <summary>The database kinds the save paths compare with.</summary>
        static class SqlServerKind
        {
            /// <summary>
            /// A compile-time constant, so it can serve as a switch case label as well as in
            /// equality tests against the description.
            /// </summary>
            public const string Name = "mssql";
        }

        static class OracleKind
        {
            public const string Name = "oracle";
        }

        /// <summary>
        /// Each factory returns a new, separate entity on every call, so records filled in one loop
        /// never share an instance. None of them sets a field, which leaves each record at the
        /// entity's own defaults.
        /// </summary>
        static class PurchaseRegisterMaster2Factory
        {
            public static GST_2purchaseregistermaster createEntityPurchaserRegisterMaster2() { return new GST_2purchaseregistermaster(); }
        }
        static class Itemwise2RegisterFactory
        {
            public static GST_2itemwisepurchaseregister createItemwisepurchaseRegister() { return new GST_2itemwisepurchaseregister(); }
        }
        static class PurchaseRegisterMasterRepFactory
        {
            public static GST_2PurchaseRegisterMaster_Rep createEntityPurchaserRegisterMaster2_rep() { return new GST_2PurchaseRegisterMaster_Rep(); }
        }
        static class ItemwisePurchaseRegisterRepFactory
        {
            public static GST_2ItemwisePurchaseRegister_Rep createItemwisepurchaseRegister_rep() { return new GST_2ItemwisePurchaseRegister_Rep(); }
        }
        static class ItemwisePurchageRegisterFactory
        {
            public static GST_ItemwisePurchageRegister createItemwisePurchageRegister() { return new GST_ItemwisePurchageRegister(); }
        }
        static class GstMasterFactory
        {
            public static GST_DbCrPurchaseMaster createEntityDebitCreditPurchaserRegisterMaster() { return new GST_DbCrPurchaseMaster(); }
        }
        static class GstDetailsFactory
        {
            public static GST_DbCrPurchaseDetails CreateDetails() { return new GST_DbCrPurchaseDetails(); }
        }

        /// <summary>
        /// GetRange returns a new list holding the same record references, so editing a record in
        /// the slice edits it in records too. It throws ArgumentOutOfRangeException for a negative
        /// start or count, and ArgumentException when start plus count passes the end. With 10
        /// records, GetRange(records, 8, 2) gives the last two, GetRange(records, 8, 5) throws, and
        /// a count of 0 gives an empty list.
        /// </summary>
        static class ListPager
        {
            /// <summary>The records from start on, count of them.</summary>
            public static List<EntityPChild> GetRange(List<EntityPChild> records, int start, int count) { return records.GetRange(start, count); }
        }

        /// <summary>
        /// The steps run before a purchase is deleted. Their logic is not part of this source, so
        /// they refuse the call (the delete's catch block shows it) rather than send a delete
        /// without them.
        /// </summary>
        static class Marker032
        {
            /// <summary>
            /// The owner argument is never read; every call throws on entry with a message naming
            /// this method.
            /// </summary>
            public static void Refresh(GST_PurchageMonthlyComparisonNew_BLL owner) { throw new NotSupportedException("Marker032.Refresh is not part of this source."); }
        }
        static class AutoFetchHandler
        {
            /// <summary>
            /// Like Marker032.Refresh, this throws NotSupportedException on every call without
            /// reading owner, so any business method that reaches it continues only in a catch
            /// block.
            /// </summary>
            public static void InvoiceListAfterFormSave(GST_PurchageMonthlyComparisonNew_BLL owner) { throw new NotSupportedException("AutoFetchHandler.InvoiceListAfterFormSave is not part of this source."); }
        }
        static class ALLISD
        {
            /// <summary>
            /// Same behaviour: throws NotSupportedException naming this method on each call, and
            /// owner is not read.
            /// </summary>
            public static void swatchallisdrecordsaddordelete(GST_PurchageMonthlyComparisonNew_BLL owner) { throw new NotSupportedException("ALLISD.swatchallisdrecordsaddordelete is not part of this source."); }
        }

        // ---- GSTR-2 purchase register ----
        static class InvoiceSaver
        {
            /// <summary>
            /// Sends the record list itself as the argument, unlike InvoiceSaverById, which sends a
            /// byte array the caller has already serialised.
            /// </summary>
            public static bool InsertRecord(GetRemotClassObject remoteClient, List<EntityPChild> records, ref WebtelException.WebtelException webexception)
            {
                // A fresh BrasatiaException is created for each call and passed by ref, so the
                // server can fill or replace it and no error object from an earlier call is
                // reused.
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST2PurchageRegisterMaster_DALC_Insert(records, ref b);
                // The assignment runs even when result is true, so any value the caller passed in
                // is always replaced. Success must therefore be judged from result, not from
                // webexception alone.
                webexception = b;
                return result;
            }
        }
        static class InvoiceSaverById
        {
            /// <summary>
            /// Same pattern as InvoiceSaver, but the records arrive as serialised bytes and go to
            /// the server's InsertPurchageRegisterMaster member.
            /// </summary>
            public static bool InsertRecord(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(bData, ref b);
                webexception = b;
                return result;
            }
        }
        static class MonthlyPurchaseComparer
        {
            /// <summary>
            /// Arguments pass straight through in the same order. The four int switches after
            /// MonthId are forwarded unchanged and not checked here, so their meaning lies with the
            /// server member.
            /// </summary>
            public static DataSet MonthlyPurchaseComp(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int nilexempt, int Carry2AData, int Carry2ADate, int inEligiblePrd, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2AGetInvoiceListForMonthlyCompNew(AssesseeId, PremiseId, Fyear, MonthId, nilexempt, Carry2AData, Carry2ADate, inEligiblePrd, ref b);
                webexception = b;
                return result;
            }
        }
        static class MonthlyPurchaseItemComparer
        {
            /// <summary>
            /// Here webexception sits before Carry2AData and Carry2ADate, matching the server
            /// member's parameter order. Both trailing arguments are positional ints, so swapping
            /// them would still compile and send the values the wrong way round.
            /// </summary>
            public static DataSet GetItemComparison(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2AGetInvoiceListForMonthlyCompItem(AssesseeId, PremiseId, Fyear, MonthId, ref b, Carry2AData, Carry2ADate);
                webexception = b;
                return result;
            }
        }
        static class SettledInvoiceReader
        {
            /// <summary>
            /// IsForm2B is forwarded as a plain int; nothing here limits it to particular values.
            /// </summary>
            public static DataSet GetSettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsForm2B, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2GetSettledMonthlyInvoicesNew(AssesseeId, PremiseId, Fyear, MonthId, IsForm2B, ref b);
                webexception = b;
                return result;
            }
        }
        static class InvoiceUpdater
        {
            /// <summary>
            /// The update travels as a serialised byte array that is neither read nor checked on
            /// this side.
            /// </summary>
            public static bool UpdateRecord(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.PurchaseRegisterMaster_DALC_UpdatePurchaseRegisterMaster(bData, ref b);
                webexception = b;
                return result;
            }
        }
        static class InvoiceDeleter
        {
            /// <summary>
            /// The invoice id is a long, whereas the readers take assessee and premise ids as
            /// double, so callers pass whatever numeric type each receiver declares.
            /// </summary>
            public static bool DeleteByInvoiceId(GetRemotClassObject remoteClient, long Id, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST2PurchageRegisterMaster_DALC_DeletePurchageRegisterR2ById(Id, ref b);
                webexception = b;
                return result;
            }
        }

        // ---- purchase register (2A) ----
        static class PurchaseRegisterSaver
        {
            /// <summary>
            /// Mirrors InvoiceSaver for the 2A register: the list goes unserialised to
            /// GST2APurchageRegisterMaster_DALC_Insert.
            /// </summary>
            public static bool InsertRecord(GetRemotClassObject remoteClient, List<EntityPChild> records, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST2APurchageRegisterMaster_DALC_Insert(records, ref b);
                webexception = b;
                return result;
            }
        }
        static class PurchaseRegisterBytesSaver
        {
            /// <summary>
            /// The bytes version of the 2A insert: the caller serialises the records first, as with
            /// InvoiceSaverById.
            /// </summary>
            public static bool InsertRecord(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(bData, ref b);
                webexception = b;
                return result;
            }
        }
        static class PurchaseRegisterDeleter
        {
            /// <summary>
            /// This delete carries a byte array argument, unlike PurchaseRegisterClearer below,
            /// which sends nothing but the error slot.
            /// </summary>
            public static bool DeleteRecords(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.PurchaseRegisterMaster_DALC_DeletePurchaseRegister(bData, ref b);
                webexception = b;
                return result;
            }
        }
        static class PurchaseRegisterClearer
        {
            /// <summary>
            /// Takes no assessee, premise or period, so nothing in this call narrows what the
            /// server's DeletePurchageRegister member removes.
            /// </summary>
            public static bool DeleteAll(GetRemotClassObject remoteClient, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.PurchageRegisterMaster_DALC_DeletePurchageRegister(ref b);
                webexception = b;
                return result;
            }
        }
        static class MonthlyApprovalListReader
        {
            /// <summary>
            /// formType and IsISD come before the carry-forward switches, and the error slot comes
            /// last. In MonthlyApprovalItemReader below, the carry-forward switches follow the
            /// error slot instead.
            /// </summary>
            public static DataSet GetList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, int Carry2AData, int Carry2ADate, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2GetInvoiceListForMonthlyApprovalNew(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, Carry2AData, Carry2ADate, ref b);
                webexception = b;
                return result;
            }
        }
        static class Gstr2AListFor2BReader
        {
            /// <summary>
            /// Sends only the assessee, premise, year and month; no form, ISD or carry-forward
            /// switch goes with this request.
            /// </summary>
            public static DataSet GetList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GetGSTR2AInvoicelistFor2B(AssesseeId, PremiseId, Fyear, MonthId, ref b);
                webexception = b;
                return result;
            }
        }
        static class MonthlyApprovalItemReader
        {
            /// <summary>
            /// The same inputs as MonthlyApprovalListReader, reordered so that the carry-forward
            /// switches follow the error slot, as the server's item member expects.
            /// </summary>
            public static DataSet GetListDetails(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2GetInvoiceListForMonthlyApprovalItem(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref b, Carry2AData, Carry2ADate);
                webexception = b;
                return result;
            }
        }
        static class Gstr2ASettledInvoiceReader
        {
            /// <summary>
            /// The 2A counterpart of SettledInvoiceReader: where that one sends IsForm2B, this one
            /// sends formType and IsISD.
            /// </summary>
            public static DataSet GetSettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2AGetSettledMonthlyInvoicesNew(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref b);
                webexception = b;
                return result;
            }
        }

        // ---- 2A debit/credit notes ----
        static class DebitCreditNoteSaver
        {
            public static bool InsertRecord(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                // The receivers that return directly pass the caller's webexception itself by ref.
                // The server therefore writes straight into the caller's variable, no fresh
                // exception object is made, and whatever the caller passed in reaches the server
                // unchanged.
                return remoteClient.CrDbPurchase_DALC_InsertCrDbNote(bData, ref webexception);
            }
        }
        static class DebitCreditNoteClearer
        {
            public static bool DeleteAll(GetRemotClassObject remoteClient, ref WebtelException.WebtelException webexception)
            {
                // Like PurchaseRegisterClearer, this sends no assessee, premise or period, so
                // nothing here narrows the delete.
                return remoteClient.CrDbPurchase_DALC_DeleteCrDbNote(ref webexception);
            }
        }
        static class PurchaseDebitCreditReader
        {
            /// <summary>
            /// Reads debit/credit data for one invoice, keyed by a long id, with the caller's error
            /// slot passed through.
            /// </summary>
            public static DataSet GetData(GetRemotClassObject remoteClient, long InvoiceId, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.DALC_GetPurchaseDrCrData(InvoiceId, ref webexception);
            }
        }
        static class DebitCreditApprovalListReader
        {
            public static DataSet getListPCmpMDb(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.DALC_GetGSTR2ADrCrListForApproval(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
            }
        }
        static class MonthlyDebitCreditListReader
        {
            /// <summary>
            /// Same argument order as MonthlyApprovalListReader, sent to the debit/credit note list
            /// member instead of the invoice list.
            /// </summary>
            public static DataSet getListPCmpMDbApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, int Carry2AData, int Carry2ADate, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetGSTR2ADrCrListMonthlyNew(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, Carry2AData, Carry2ADate, ref b);
                webexception = b;
                return result;
            }
        }
        static class MonthlyDebitCreditItemReader
        {
            /// <summary>
            /// Again the carry-forward switches follow the error slot, matching the server's item
            /// member; because they are positional ints, swapping them would compile silently.
            /// </summary>
            public static DataSet getListPCmpMDbDetails(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetGSTR2ADrCrListMonthlyItem(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref b, Carry2AData, Carry2ADate);
                webexception = b;
                return result;
            }
        }
        static class DebitCreditNoteModifier
        {
            /// <summary>
            /// The update bytes and the caller's error slot go straight to the server, as in
            /// DebitCreditNoteSaver.
            /// </summary>
            public static bool ModifyRecord(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.CrDbPurchase_DALC_UpdateCrDbNote(bData, ref webexception);
            }
        }
        static class SettledNoteReader
        {
            /// <summary>
            /// AssesseeId and PremiseId are long here, not double as in
            /// MonthlyDebitCreditListReader. A caller holding double ids needs an explicit cast,
            /// which drops any fractional part.
            /// </summary>
            public static DataSet GetSettledNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetGSTR2AMonthlySettledNotesNew(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref b);
                webexception = b;
                return result;
            }
        }
        static class CfsDataReader
        {
            /// <summary>
            /// Returns only a bool; no CFS data comes back through this receiver, only success or
            /// failure and the error slot.
            /// </summary>
            public static bool GetCFSData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.GST_DbCrPurchase_DALC_GetCFSData(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            }
        }

        // ---- GSTR-2 debit/credit notes ----
        static class RegisterSaver
        {
            /// <summary>
            /// Resembles the 2A DebitCreditNoteSaver, but it wraps the error in a fresh
            /// BrasatiaException instead of passing webexception through.
            /// </summary>
            public static bool InsertRecord(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GSTR2_DebitCreditNoteRegister_DALC_Insert(bData, ref b);
                webexception = b;
                return result;
            }
        }
        static class DrCrCompareReader
        {
            /// <summary>
            /// inEligiblePrd is the last int before the error slot, the same position it holds in
            /// MonthlyPurchaseComparer.
            /// </summary>
            public static DataSet DbCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int Carry2AData, int Carry2ADate, int inEligiblePrd, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2_DbCr_DALC_GetDbCrListForCompareMonthlyNew(AssesseeId, PremiseId, Fyear, MonthId, Carry2AData, Carry2ADate, inEligiblePrd, ref b);
                webexception = b;
                return result;
            }
        }
        static class DrCrCompareItemReader
        {
            /// <summary>
            /// The item counterpart of DrCrCompareReader; like the other item readers, its
            /// carry-forward switches follow the error slot.
            /// </summary>
            public static DataSet DbCompareItem(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2_DbCr_DALC_GetDbCrListForCompareMonthlyItem(AssesseeId, PremiseId, Fyear, MonthId, ref b, Carry2AData, Carry2ADate);
                webexception = b;
                return result;
            }
        }
        static class Gstr2SettledNotesReader
        {
            /// <summary>
            /// IsFrom2A2B comes after the error slot, so it is given positionally last.
            /// </summary>
            public static DataSet GetSettledNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception, int IsFrom2A2B)
            {
                BrasatiaException.BrasatiaException b = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2_DbCr_DALC_GetGSTR2MonthlySettledNotesNew(AssesseeId, PremiseId, Fyear, MonthId, ref b, IsFrom2A2B);
                webexception = b;
                return result;
            }
        }

        // ---- 2B ----
        static class Gstr2BInvoiceReader
        {
            /// <summary>
            /// The distinctReturnPrd_2B array is handed on unchecked, including when it is null or
            /// empty.
            /// </summary>
            public static DataSet GetInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref WebtelException.WebtelException webexception, int[] distinctReturnPrd_2B)
            {
                return remoteClient.GSTR2BGetInvoiceListForMonthlyApproval(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception, distinctReturnPrd_2B);
            }
        }
        static class Gstr2BDbCrReader
        {
            /// <summary>
            /// Same shape as Gstr2BInvoiceReader, but for debit/credit notes; the return-period
            /// array again goes through unchecked.
            /// </summary>
            public static DataSet GetDbCrList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref WebtelException.WebtelException webexception, int[] distinctReturnPrd_2B)
            {
                return remoteClient.DALC_GetGSTR2BDrCrListMonthly(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception, distinctReturnPrd_2B);
            }
        }
    }
}
