/*
 * Connects the monthly purchase comparison to the remote server through nested static classes.
 * They supply the database kind, the dialogs for a lost server and for errors, record building and
 * serialisation, and thin receivers that each forward one call to a GetRemotClassObject member.
 * FillNewParent makes a record, FillParent gives it its parent entity, FillChild adds children to
 * it, and FilllList appends it to the outgoing list. That list goes to the server either whole, to
 * a list-taking receiver, or first turned into bytes by GetBinarySerialiseData for a byte-taking
 * one. Each receiver returns the server's own result, with server errors carried back in the
 * caller's BrasatiaException reference.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// The record builders, dialogs and server receivers of GST_PurchageMonthlyComparison_BLL,
    /// joined to the business layer's helpers and to the server object's members.
    /// </summary>
    public partial class GST_PurchageMonthlyComparison_BLL
    {
        /// <summary>The database kinds, counts and dialogs of this class.</summary>
        static class Constant
        {
            /// <summary>The server's database kind, as the server names it ("mssql" or "mysql").</summary>
            public static string DatabaseType { get { return new GetRemotClassObject().GetConfigDBName(); } }
            /// <summary>
            /// DatabaseType above builds a new server object and asks it on every read, so nothing
            /// is cached and each read is a server call. These strings are the kinds it may be
            /// compared with, and == on strings is ordinal and case-sensitive, so "MSSQL" would not
            /// equal "mssql".
            /// </summary>
            public const string MSSQLDESC = "mssql";
            public const string ORACLEDESC = "oracle";

            /// <summary>
            /// Several names hold the same value: three hold 0 and two hold 1. Being const, each is
            /// inlined where it is used at compile time, so changing one name's value leaves code
            /// that uses the others unchanged.
            /// </summary>
            public const int NumericZero = 0;
            public const int NumZero = 0;
            public const int NumeZero = 0;
            public const int NumeOne = 1;
            public const int NumericOne = 1;
            public const int NumeFive = 5;
            /// <summary>Records per call when the list is sent in slices.</summary>
            public const int NumeOne500 = 1500;

            /// <summary>The server could not be reached: Retry tries the call again, Cancel gives up.</summary>
            public static DialogResult ShowServerNotFoundMSG(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
            /// <summary>
            /// Forwards to the owner's ExitApplication and adds no logic of its own. It returns
            /// nothing, so a caller learns nothing back from it.
            /// </summary>
            public static void ExitApplicationWhenNetworkNotFound(bll_UtilFunction owner) { owner.ExitApplication(); }
            /// <summary>
            /// Returns the owner's error dialog result unchanged, so a caller can branch on the
            /// button the user pressed.
            /// </summary>
            public static DialogResult ShowErrorMSG(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        }

        /// <summary>Builds the queued records: the first entity of a record is its parent, later ones its children.</summary>
        static class Obj_Common
        {
            /// <summary>
            /// Hands the entity to the record's SetValues as its parent part; children are not set
            /// here but go separately into ChildEntityList through FillChild.
            /// </summary>
            public static void FillParent(EntityPChild record, object entity) { record.SetValues(entity); }
            /// <summary>The record an item is written into: the record itself.</summary>
            public static EntityPChild FillIChild(EntityPChild record) { return record; }
            /// <summary>
            /// Appends to ChildEntityList with no duplicate check, so a child added twice is held
            /// twice.
            /// </summary>
            public static void FillChild(EntityPChild record, object child) { record.ChildEntityList.Add(child); }
            /// <summary>
            /// Appends with no duplicate check, so the same record added twice is queued, and sent,
            /// twice.
            /// </summary>
            public static void FilllList(List<EntityPChild> records, EntityPChild record) { records.Add(record); }
            /// <summary>
            /// Returns a new EntityPChild on each call, so one record's children are not mixed into
            /// another unless the same instance is reused.
            /// </summary>
            public static EntityPChild FillNewParent() { return new EntityPChild(); }
            /// <summary>
            /// The number of queued records; 0 for an empty list.
            /// </summary>
            public static int CountList(List<EntityPChild> records) { return records.Count; }

            /// <summary>
            /// Each factory below returns a new entity instance per call and sets no values on it.
            /// </summary>
            public static GST_2purchaseregistermaster Create_GST_2purchaseregistermaster() { return new GST_2purchaseregistermaster(); }
            public static GST_2itemwisepurchaseregister Create_GST_2itemwisepurchaseregister() { return new GST_2itemwisepurchaseregister(); }
            public static GST_2PurchaseRegisterMaster_Rep Create_GST_2PurchaseRegisterMaster_Rep() { return new GST_2PurchaseRegisterMaster_Rep(); }
            public static GST_2ItemwisePurchaseRegister_Rep Create_GST_2ItemwisePurchaseRegister_Rep() { return new GST_2ItemwisePurchaseRegister_Rep(); }
            public static GST_PurchageRegisterMaster Create_GST_PurchageRegisterMaster() { return new GST_PurchageRegisterMaster(); }
            public static GST_ItemwisePurchageRegister Create_GST_ItemwisePurchageRegister() { return new GST_ItemwisePurchageRegister(); }
            public static GST_DbCrPurchaseMaster Create_GST_DbCrPurchaseMaster() { return new GST_DbCrPurchaseMaster(); }
            public static GST_DbCrPurchaseDetails Create_GST_DbCrPurchaseDetails() { return new GST_DbCrPurchaseDetails(); }
            public static GST2_DbCrPurchaseRegister_dup CreateParent_DbCrPurchaseRegister_dup() { return new GST2_DbCrPurchaseRegister_dup(); }
            public static GST2_DbCrPurchaseDetails_dup CreateChild_DbCrPurchaseDetails_dup() { return new GST2_DbCrPurchaseDetails_dup(); }
            public static GST_2DbCrPurchaseRegister_Dump Create_GST_2DbCrPurchaseRegister_Dump() { return new GST_2DbCrPurchaseRegister_Dump(); }
            public static GST_2DbCrPurchaseDetails_Dump Create_GST_2DbCrPurchaseDetails_Dump() { return new GST_2DbCrPurchaseDetails_Dump(); }
            public static GST_PurchageRegisterMaster2B Create_GST_PurchageRegisterMaster2B() { return new GST_PurchageRegisterMaster2B(); }
            public static GST_ItemwisePurchageRegister2B Create_GST_ItemwisePurchageRegister2B() { return new GST_ItemwisePurchageRegister2B(); }
        }

        static class bllContext
        {
            /// <summary>
            /// Returns SelectDatabase's bool as is and adds no handling, so whatever that call
            /// returns or throws reaches the caller.
            /// </summary>
            public static bool ConnectDatabase(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
            public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
        }

        static class Obj_NetFunction
        {
            /// <summary>
            /// Encodes the whole list, each record with its parent and children, into one byte
            /// array for the byte-taking receivers. For a long list, cut it first with GetRangeList
            /// and encode each slice.
            /// </summary>
            public static byte[] GetBinarySerialiseData(List<EntityPChild> records) { return bll_Util.ObjectToByteArray(records); }
        }

        /// <summary>
        /// List.GetRange throws ArgumentException when start + count runs past the end, so slicing
        /// by NumeOne500 needs a shorter last slice. With 4000 records the slices are (0,1500),
        /// (1500,1500) and (3000,1000). The slice is a new list holding the same record objects.
        /// </summary>
        static class GeneralFunction
        {
            /// <summary>The records from start on, count of them.</summary>
            public static List<EntityPChild> GetRangeList(List<EntityPChild> records, int start, int count) { return records.GetRange(start, count); }
        }

        static class DataBaseFunction
        {
            /// <summary>
            /// A new DataSet with no tables: Tables.Count is 0, so code that reads Tables[0] from
            /// it throws.
            /// </summary>
            public static DataSet GetEmptyDataSet() { return new DataSet(); }
        }

        /// <summary>
        /// The purchase-register fills run before a delete is sent. The ITC-reversal and
        /// exempted-goods parts are not part of this source, so they refuse the call (the delete's
        /// catch block shows it) rather than send a delete without them.
        /// </summary>
        static class PurchaseRegisterBLL
        {
            public static void FillPurchageRegisterITCReversalData(GST_PurchageMonthlyComparison_BLL owner) { throw new NotSupportedException("PurchaseRegisterBLL.FillPurchageRegisterITCReversalData is not part of this source."); }
            public static void FillPurchageRegisterExemptedGoodsData(GST_PurchageMonthlyComparison_BLL owner) { throw new NotSupportedException("PurchaseRegisterBLL.FillPurchageRegisterExemptedGoodsData is not part of this source."); }
            /// <summary>Queues the marked master as a record of the list that is sent.</summary>
            public static void FillPurchageRegisterMasterDetails(GST_PurchageMonthlyComparison_BLL owner)
            {
                owner.AddGST_PurchageRegisterMaster();
                owner.AddPurchageRegisterRecord();
            }
        }

        static class PurchageDALC
        {
            // ---- GSTR-2 purchase register ----
            public static bool InsertGST2PurchaseRegister(GetRemotClassObject remoteClient, List<EntityPChild> records, ref BrasatiaException.BrasatiaException webexception)
            {
                // The list-taking receivers send the record objects themselves. The byte-taking
                // ones below expect the list already encoded, for example by
                // GetBinarySerialiseData.
                return remoteClient.GST2PurchageRegisterMaster_DALC_Insert(records, ref webexception);
            }
            public static bool insertGST2BPurchageRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                // The byte form goes to a different server member from the list form above, so the
                // two are not interchangeable.
                return remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(bData, ref webexception);
            }
            public static DataSet GetPurchageInvoiceListForComp(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int nilexempt, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
            {
                // Arguments pass through in the same order. AssesseeId and PremiseId travel as
                // double here, while some receivers below take long ids.
                return remoteClient.GSTR2AGetInvoiceListForMonthlyComp(AssesseeId, PremiseId, Fyear, MonthId, nilexempt, Carry2AData, ref webexception);
            }
            public static DataSet GetPurchageSettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2GetSettledMonthlyInvoices(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static bool UpdatePurchageRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                // Sends an encoded update and returns the server's bool unchanged; no retry or
                // dialog is shown here.
                return remoteClient.PurchaseRegisterMaster_DALC_UpdatePurchaseRegisterMaster(bData, ref webexception);
            }
            public static bool DeleteGSTPurchageRegisteredInvoiceById(GetRemotClassObject remoteClient, long Id, ref BrasatiaException.BrasatiaException webexception)
            {
                // Deletes one invoice by its id and returns the server's bool unchanged.
                return remoteClient.GST2PurchageRegisterMaster_DALC_DeletePurchageRegisterR2ById(Id, ref webexception);
            }

            // ---- purchase register (2A) ----
            public static bool InsertGSTPurchaseRegisteredInvoice(GetRemotClassObject remoteClient, List<EntityPChild> records, ref BrasatiaException.BrasatiaException webexception)
            {
                // This name has two overloads. The list form goes to the 2A insert member, and the
                // byte form below goes to the general purchase-register insert member.
                return remoteClient.GST2APurchageRegisterMaster_DALC_Insert(records, ref webexception);
            }
            public static bool InsertGSTPurchaseRegisteredInvoice(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(bData, ref webexception);
            }
            public static bool DeleteGST2PurchageRegisteredInvoice(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.PurchaseRegisterMaster_DALC_DeletePurchaseRegister(bData, ref webexception);
            }
            public static bool DeletePurchageRegister(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                // Takes no id or period; only the error holder goes to the server member.
                return remoteClient.PurchageRegisterMaster_DALC_DeletePurchageRegister(ref webexception);
            }
            public static DataSet GetPurchageRegisteredInvoiceForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
            {
                // The Carry2AData overload passes the caller's holder straight through by ref. The
                // other overload drops Carry2AData and puts webexception before an int[] of 2B
                // return periods, and that parameter shape is what tells the two apart.
                return remoteClient.GSTR2GetInvoiceListForMonthlyApproval(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, Carry2AData, ref webexception);
            }
            /// <summary>The 2B invoices for the monthly approval, of the 2B return periods given (all when null).</summary>
            public static DataSet GetPurchageRegisteredInvoiceForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception, int[] distinctReturnPrd_2B)
            {
                // This server member reports through a WebtelException, so a fresh one is passed
                // and then turned into the Brasatia form. The caller's incoming webexception is
                // overwritten, never passed on.
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2BGetInvoiceListForMonthlyApproval(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref w, distinctReturnPrd_2B);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetGSTR2ASettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2AGetSettledMonthlyInvoices(AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception);
            }

            // ---- 2A debit/credit notes ----
            public static bool GetInsertDbCrPurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                // The result is stored and the holder is converted before returning, so the
                // conversion runs even when the insert returns false.
                bool result = remoteClient.CrDbPurchase_DALC_InsertCrDbNote(bData, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static bool DeleteDebitCreditNoteRegister(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                bool result = remoteClient.CrDbPurchase_DALC_DeleteCrDbNote(ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetGSTPurchageDrCrData(GetRemotClassObject remoteClient, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetPurchaseDrCrData(InvoiceId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetGSTR2ADbCrList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetGSTR2ADrCrListForApproval(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetGSTR2ADbCrListForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
            {
                // The 2A monthly note member gets the caller's own holder by ref, so no conversion
                // is needed here.
                return remoteClient.DALC_GetGSTR2ADrCrListMonthly(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, Carry2AData, ref webexception);
            }
            /// <summary>The 2B notes for the monthly approval, of the 2B return periods given (all when null).</summary>
            public static DataSet GetGSTR2ADbCrListForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception, int[] distinctReturnPrd_2B)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                // Although the method name says 2A, this overload calls the 2B notes member; a
                // null distinctReturnPrd_2B is passed on unchanged.
                DataSet result = remoteClient.DALC_GetGSTR2BDrCrListMonthly(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref w, distinctReturnPrd_2B);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static bool UpdateDbCrPurchaseRegisteredInvoice(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                // Same conversion pattern as the insert: the server's bool is kept and returned
                // after the holder is converted.
                bool result = remoteClient.CrDbPurchase_DALC_UpdateCrDbNote(bData, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static DataSet GetGSTR2ASettledNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                // The ids are long here while the list receivers take double, so a caller holding
                // double ids must cast them.
                return remoteClient.DALC_GetGSTR2AMonthlySettledNotes(AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception);
            }
            public static bool GetCFSData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                // Only the server's bool comes back through this wrapper; no DataSet is returned.
                bool result = remoteClient.GST_DbCrPurchase_DALC_GetCFSData(AssesseeId, PremiseId, Fyear, Monthid, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }

            // ---- GSTR-2 debit/credit notes ----
            public static DataSet GetDrCrListForCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
            {
                // Carry2AData is passed through to the GSTR-2 monthly comparison member, like the
                // invoice list receiver above.
                return remoteClient.GSTR2_DbCr_DALC_GetDbCrListForCompareMonthly(AssesseeId, PremiseId, Fyear, MonthId, Carry2AData, ref webexception);
            }
            public static DataSet GetGSTR2SettledNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2_DbCr_DALC_GetGSTR2MonthlySettledNotes(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }

        static class PurchageDebitCreditNoteDALC
        {
            public static bool InsertDbCrPurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                // Encoded note records go to the GSTR-2 note-register insert member.
                // GetInsertDbCrPurchaseRegister sends to the CrDb note member instead, so each
                // needs its own receiver.
                return remoteClient.GSTR2_DebitCreditNoteRegister_DALC_Insert(bData, ref webexception);
            }
        }
    }
}
