/*
 * Gives GST_2PurchageRegisterMaster_BLL small static helpers under the names its business methods
 * use: dialog and shutdown calls, a byte encoder for record lists, message captions, a
 * new-exception source, the database provider, session selection and closing, list helpers, record
 * builders and the purchase register's server calls. A purchase record is an EntityPChild.
 * objCloneEntity supplies new records and entities, objCloneFromEntityClient writes an entity into
 * a record, and objListPool collects records and cuts sub-lists. The server inserts take either a
 * List<EntityPChild> (MSSQL, MySQL) or a byte[] (FIREBIRD). Every server call in
 * objGST2PurchageRegisterMaster_DALC collects a BrasatiaException in a local and hands that same
 * object out.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>
    /// The record builders, dialogs and server receivers of GST_2PurchageRegisterMaster_BLL, joined to
    /// the business layer's helpers and to the server object's members (GetRemotClassObject.ReturnsAndGstr2.cs and
    /// .OnlineGstr1Gstr2.cs).
    /// </summary>
    public partial class GST_2PurchageRegisterMaster_BLL
    {
        /// <summary>The server could not be reached: Abort gives up the call, Retry tries again, Ignore leaves.</summary>
        DialogResult ShowSocketExceptionMessage() { return ConnectionErrFound(); }

        /// <summary>Ends the application unless the user's last answer to the lost server was Retry.</summary>
        void ExceptionThrowN() { StopPrg(); }

        /// <summary>
        /// Returns whatever DialogResult ShowMessageError gives for this exception and caption, so
        /// callers can branch on the user's answer.
        /// </summary>
        DialogResult ShowExceptionMessage(Exception ex, string caption) { return ShowMessageError(ex, caption); }

        /// <summary>
        /// Passes the whole list to GenFunc.CompressToBuffer. The result has the byte[] type that
        /// InsertGST2PurchageRegisterFIREBIRDConf and updatePurchaseRegister accept.
        /// </summary>
        static byte[] ConvertGenericListToByteArray(List<EntityPChild> records) { return GenFunc.CompressToBuffer(records); }

        /// <summary>
        /// The encoded table is not part of this source; this loader exists only so that its callers
        /// compile. Its captions answer null (default): they are read inside catch blocks, where a throw
        /// would escape the business method.
        /// </summary>
        static class GSTExceptionMessage
        {
            /// <summary>
            /// In string concatenation C# treats a null string as empty, so "Error: " + this
            /// caption yields just "Error: ".
            /// </summary>
            public static string Alert_Var_Dialogbox_RedTickMessageO2 { get { return default(string); } }
            public static string Alert_Var_Dialogbox_RedTickMessageC2 { get { return default(string); } }
        }

        static class objBrasatiaException
        {
            /// <summary>
            /// Delegates to BrasatiaException.CreateNewException and returns its result unchanged.
            /// </summary>
            public static BrasatiaException.BrasatiaException getException() { return BrasatiaException.BrasatiaException.CreateNewException(); }
        }

        /// <summary>The client's database provider: no setting of this source names it, so it is none of the named ones.</summary>
        static class objProviderSelection
        {
            /// <summary>
            /// Every access reads default(dataprovidername), so any caller branching on the
            /// provider takes the same path each time.
            /// </summary>
            public static dataprovidername dataProviderName { get { return default(dataprovidername); } }
        }

        static class objSessionManager
        {
            /// <summary>
            /// Passes dbName to the server client's SelectItaxClient and returns its bool
            /// unchanged. Nothing here retries when the result is false.
            /// </summary>
            public static bool setNonQuerySetting(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectItaxClient(dbName); }
            /// <summary>
            /// Calls CloseClient on the given client. What later calls on that same client do
            /// depends on how CloseClient leaves it.
            /// </summary>
            public static void cleanSessions(GetRemotClassObject remoteClient) { remoteClient.CloseClient(); }
        }

        static class objListPool
        {
            /// <summary>
            /// List.Add appends at the end, so records keep the order in which they were added, and
            /// a record added twice appears twice.
            /// </summary>
            public static void AddValuesToEntityClientChild(List<EntityPChild> records, EntityPChild record) { records.Add(record); }
            /// <summary>
            /// List.GetRange returns a new list holding the same record objects. With 10 records,
            /// getSubList(records, 8, 2) gives the last two, while (8, 5) throws an
            /// ArgumentException because 8 + 5 exceeds 10, and a negative start or count throws an
            /// ArgumentOutOfRangeException.
            /// </summary>
            public static List<EntityPChild> getSubList(List<EntityPChild> records, int start, int count) { return records.GetRange(start, count); }
        }

        /// <summary>The first entity written to a record becomes its parent, later ones its children.</summary>
        static class objCloneFromEntityClient
        {
            public static void copyEntityClient(EntityPChild record, object entity)
            {
                // The branch depends only on EntParent at the time of the call. On a record whose
                // EntParent is still null, the entity goes to BindDataToParent; once EntParent is
                // set, every later entity goes to BindDataToChild. So the master entity has to be
                // written first, or an item takes its place as parent.
                if (record.EntParent == null)
                    bll_UtilFunction.BindDataToParent(record, entity);
                else
                    bll_UtilFunction.BindDataToChild(record, entity);
            }
        }

        /// <summary>The new, empty records and entities the Add methods start again with.</summary>
        static class objCloneEntity
        {
            /// <summary>
            /// Returns a new EntityPChild per call, so a record started for one purchase shares no
            /// object with the previous one.
            /// </summary>
            public static EntityPChild Clone_EntityPurchaseRegisterRecord() { return new EntityPChild(); }
            /// <summary>The record an item is written into: the record itself.</summary>
            public static EntityPChild Clone_EntityPurchaseRegisterRecord(EntityPChild record) { return record; }
            /// <summary>
            /// These four return a new entity on each call. The master and item entities, and their
            /// _Rep counterparts, never share an object with the last entity built.
            /// </summary>
            public static GST_2purchaseregistermaster clone_GST_2purchaseregistermaster() { return new GST_2purchaseregistermaster(); }
            public static GST_2itemwisepurchaseregister Clone_GST_2itemwisepurchaseregister() { return new GST_2itemwisepurchaseregister(); }
            public static GST_2PurchaseRegisterMaster_Rep clone_GST_2PurchaseRegisterMaster_Rep() { return new GST_2PurchaseRegisterMaster_Rep(); }
            public static GST_2ItemwisePurchaseRegister_Rep Clone_GST_2ItemwisePurchaseRegister_Rep() { return new GST_2ItemwisePurchaseRegister_Rep(); }
        }

        static class objGST2PurchageRegisterMaster_DALC
        {
            /// <summary>
            /// A new local is passed by ref and then copied to the out parameter, because an out
            /// parameter cannot be passed by ref before it is assigned. Every method in this class
            /// takes the same steps, and unlike the other receivers, it hands out the
            /// BrasatiaException itself without conversion.
            /// </summary>
            public static bool DeletePurchaseRegisterById(GetRemotClassObject remoteClient, long Id, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST2PurchageRegisterMaster_DALC_DeletePurchageRegisterR2ById(Id, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// The ids are long here, while several readers below take double ids. A double id
            /// therefore needs a cast for this method, and a long id widens implicitly for the
            /// double ones.
            /// </summary>
            public static DataSet GetB2B_EligibilityITC(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_GetB2B_EligibilityITC(Assesseeid, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetCheckInvoiceList(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_GetCheckInvoiceList(Assesseeid, PremiseId, Fyear, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Returns the server's byte[] as it is, and decoding it is left to the caller.
            /// GetDataInvoiceslistConsAmd and GetInvoiceListForComp also return bytes; every other
            /// reader in this class returns a DataSet.
            /// </summary>
            public static byte[] GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                byte[] result = remoteClient.GSTR2GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetCurrentmonthDatatITCReport(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GetCurrentmonthDatatITCReport(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetDRCR2Alist(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_GetlistDRCR2A(Assesseeid, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// objReturnType goes to the server member unchanged, after the month and before the
            /// exception.
            /// </summary>
            public static DataSet GetDataInvoicesHSNDetails(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int MonthId, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_GetDataInvoicesHSNDetails(Assesseeid, PremiseId, Fyear, MonthId, objReturnType, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// This list forwards a TransactionType and calls the server's 2A invoice list member.
            /// </summary>
            public static DataSet GetDataInvoiceslist(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2APurchageRegisterMaster_DALC_GetDataInvoiceslist(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetDataInvoiceslistCons(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_GetInvoicelistCons(Assesseeid, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static byte[] GetDataInvoiceslistConsAmd(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                byte[] result = remoteClient.GST2PurchageRegisterMaster_DALC_GetInvoicelistCons_Amd(Assesseeid, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Reads by InvoiceId alone, with no assessee, premise or period. GetInvoiceData below
            /// sends the id together with the period.
            /// </summary>
            public static DataSet GetDataModifiedInvoice(GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_GetDataModifiedInvoice(InvoiceId, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// InvoiceId comes last, after assessee, premise, year and month, and the server member
            /// gets the arguments in that same order.
            /// </summary>
            public static DataSet GetInvoiceData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetPurchaseInvoiceDataR2(AssesseeId, PremiseId, Fyear, Monthid, InvoiceId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetInvoiceList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2AGetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static byte[] GetInvoiceListForComp(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                byte[] result = remoteClient.GSTR2AGetInvoiceListForComp(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// The yearly list sends no month. Only assessee, premise and year go to the server
            /// member.
            /// </summary>
            public static DataSet GetInvoiceListYearly(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_GetInvoiceListYearly(AssesseeId, PremiseId, Fyear, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetInvoicelistForTransfer(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_GetInvoicelistForTransfer(Assesseeid, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetSettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2GetSettledInvoices(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet Get_B2BalldataforSummary(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST2PurchageRegisterMaster_DALC_Get_B2BalldataforSummary(Assesseeid, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// The out parameter sits before ActionInvoiceVocher, mirroring the server member's ref
            /// position, so positional callers have to keep that order. PartyID and InvId are long
            /// while AssesseeId and PremiseId are double, and InvYr is sent separately from Fyear.
            /// </summary>
            public static bool IfInvoiceExist(GetRemotClassObject remoteClient, long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, int InvYr, out BrasatiaException.BrasatiaException webexception, int ActionInvoiceVocher)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_IfPurR2InvoiceExist(PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, InvYr, ref e, ActionInvoiceVocher);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Sends the byte buffer to the master insert member. The MSSQL and MySQL variants
            /// below send the record list itself instead.
            /// </summary>
            public static bool InsertGST2PurchageRegisterFIREBIRDConf(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(bData, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// The MSSQL and MySQL variants have the same body: both pass the
            /// List&lt;EntityPChild&gt; to the same server insert. Choosing between them by
            /// provider therefore changes nothing about what is sent.
            /// </summary>
            public static bool InsertGST2PurchageRegisterMSSQLConf(GetRemotClassObject remoteClient, List<EntityPChild> Purchase, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST2PurchageRegisterMaster_DALC_Insert(Purchase, ref e);
                webexception = e;
                return result;
            }
            public static bool InsertGST2PurchageRegisterMySQLConf(GetRemotClassObject remoteClient, List<EntityPChild> Purchase, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST2PurchageRegisterMaster_DALC_Insert(Purchase, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Updates go only through a byte[]; this class has no list-taking update.
            /// </summary>
            public static bool updatePurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.PurchaseRegisterMaster_DALC_UpdatePurchaseRegisterMaster(bData, ref e);
                webexception = e;
                return result;
            }
        }
    }
}
