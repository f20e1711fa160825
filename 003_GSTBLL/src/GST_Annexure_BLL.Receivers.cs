/*
 * Connects the annexure business logic to the remote server object and supplies its helpers.
 * GST_Annexure_DAL sits in the GSTDALC namespace but is internal to this assembly. It hands out
 * fresh entity instances and forwards each read or write to one server member. Every forwarding
 * method except Get_FileContent creates a new BrasatiaException, passes it by ref, and returns it
 * through an out parameter beside the server's DataSet or bool, which come back unchanged. The
 * GSTBLL part adds the steps around those calls: selecting the client database on the server
 * object, compressing EntityPChild lists into the byte arrays the write methods send, and closing
 * the client; a nested loader supplies captions, each of which is null.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTBLL;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The client-side receiver GST_Annexure_BLL calls the annexure members of the server object
    /// through (GetRemotClassObject.EwayBillAndAnnexure.cs; the GSTR-9/8A pieces of .ImpgAndGstr2A.cs), and the fresh
    /// entities its Add methods start again with. It lives in GSTBLL, as only that class uses it.
    /// </summary>
    internal class GST_Annexure_DAL
    {
        /// <summary>
        /// Each factory returns a new, default-constructed entity per call, so an Add method
        /// starting from it carries no values from an earlier record.
        /// </summary>
        public GST_Annexure Get_Annexure_Details() { return new GST_Annexure(); }
        public GST_AnnexureFile Get_AnnexureFile_Details() { return new GST_AnnexureFile(); }
        public GST_AnnexureAuto Get_AnnexureAuto_Details() { return new GST_AnnexureAuto(); }
        public GST_AnnexureMonthly Get_AnnexureMonthly_Details() { return new GST_AnnexureMonthly(); }
        public GST_9OtherReversals Get_OtherReversals_Details() { return new GST_9OtherReversals(); }

        /// <summary>
        /// Unlike the other receivers it has no exception out parameter: the file bytes come back
        /// through the ref FileContent, and the bool and FileContent are the only results the
        /// caller gets.
        /// </summary>
        public bool Get_FileContent(GetRemotClassObject remoteClient, string FileName, ref byte[] FileContent)
        {
            return remoteClient.GST_Annexure_DALC_GetFile(FileName, ref FileContent);
        }
        /// <summary>
        /// bData goes to the server's insert member unread; serialising the records into it is the
        /// caller's step, for example through Serialize below.
        /// </summary>
        public bool Update_Data(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            // Assigned first because an out variable must be definitely assigned before it can be
            // passed by ref; the server member may fill or replace it.
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_Insert(bData, ref webexception);
        }
        /// <summary>
        /// Sends the serialised records together with one file's bytes and name in a single server
        /// call, so both reach the server together.
        /// </summary>
        public bool Annexure_UpdateFile(GetRemotClassObject remoteClient, byte[] bData, byte[] FileContent, string FileName, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_InsertData(bData, FileContent, FileName, ref webexception);
        }
        public DataSet Get_CurrentYearData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int TableId, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            // Shares its server member name with Get_GSTR1CurrentYearNextYearData; passing TableId
            // and FormType selects the overload that takes them.
            return remoteClient.GST_Annexure_DALC_GetCurrentYearData(AssesseeId, PremiseId, Fyear, TableId, objFormType, ref webexception);
        }
        public DataSet Get_GSTR1CurrentYearNextYearData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            // Calls the overload without TableId and FormType, so despite the shared name it
            // reaches a different server member from Get_CurrentYearData.
            return remoteClient.GST_Annexure_DALC_GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        public DataSet Get_AllTableData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetAllTableData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        /// <summary>
        /// Takes the same arguments as Get_AllTableData but calls a separate server member; the
        /// caller picks the member by choosing which receiver to call.
        /// </summary>
        public DataSet Get_AllTableDataBytes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetAllTableDataBytes(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        /// <summary>
        /// cellindexes is passed as one string and not parsed here; its format is whatever the
        /// server member reads.
        /// </summary>
        public DataSet Get_AllTableData_AnnualReport(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, string cellindexes, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetAllTableData_AnnualReport(AssesseeId, PremiseId, Fyear, objFormType, cellindexes, ref webexception);
        }
        public DataSet Get_AnnexureAutoData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetAnnexureAutoData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        /// <summary>
        /// Get_AnnexureAutoData and Get_AnnexureData take identical keys and differ only in the
        /// server member they call.
        /// </summary>
        public DataSet Get_AnnexureData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetAnnexureData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_CompositionData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetDataForComposition(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        /// <summary>
        /// Returns only the server's bool and the exception; no data comes back through this call.
        /// </summary>
        public bool Get_ConvertJson(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_ConvertJsonToBase64(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// The only reader in this class that sends an AuditorId alongside the usual keys.
        /// </summary>
        public DataSet Get_DataFor9CJson(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, long AuditorId, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetDataFor9CJson(AssesseeId, PremiseId, Fyear, objFormType, AuditorId, ref webexception);
        }
        public DataSet Get_DataFor9CUploadJson(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetDataFor9CUploadJson(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_ExpenseWiseReportData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetExpenseWiseReportData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        /// <summary>
        /// The current-year and next-year reads are separate server calls, so a caller needing both
        /// makes two calls with the same Fyear.
        /// </summary>
        public DataSet Get_GSTR1B2BDataCurrYear(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR1B2BDataCurrYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        public DataSet Get_GSTR1B2BDataNextYear(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR1B2BDataNextYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        public DataSet Get_GSTR1CDNRData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR1CDNRData(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        public DataSet Get_GSTR1SummaryData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR1SummaryData(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// Same split as the GSTR-1 B2B pair: one call for the current year, one for the next, with
        /// the same keys.
        /// </summary>
        public DataSet Get_GSTR2ADataCurrYear(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR2ADataCurrYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        public DataSet Get_GSTR2ADataNextYear(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR2ADataNextYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// Uses a local exception and then copies it to the out parameter; the caller receives the
        /// instance the server left in e, the same result the other receivers give.
        /// </summary>
        public DataSet Get_GSTR98ADataCurrYear(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GST_Annexure_DALC_GetGSTR98ADataCurrYear(AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }
        public DataSet Get_GSTR98ADataNextYear(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GST_Annexure_DALC_GetGSTR98ADataNextYear(AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }
        public DataSet Get_GSTR9CData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR9CData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        /// <summary>
        /// Get_GSTR9Json and Get_GSTR9JsonNew take identical arguments; which server member runs
        /// depends only on which of the two is called.
        /// </summary>
        public DataSet Get_GSTR9Json(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR9Json(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_GSTR9JsonNew(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR9JsonNew(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        /// <summary>
        /// Takes no FormType, unlike the GSTR-9 JSON and 9C readers around it; only the year keys
        /// go to the server.
        /// </summary>
        public DataSet Get_GSTR9OtherReversals(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetGSTR9OtherReversals(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// The PendingJson readers all share one argument list, the year keys plus FormType, and
        /// differ only in the server member each one calls.
        /// </summary>
        public DataSet Get_PendingJson(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson1(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson1New(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson1New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson1_1(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson1_1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson2(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson2(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson2New(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson2New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson2_1(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson2_2(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson3(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson3(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson3New(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson3New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson4(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson4(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJsonNew(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJsonNew(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        public DataSet Get_PendingJson_1(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetPendingJson_1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
        /// <summary>
        /// The only reader in this class that passes a ReturnType as well as the FormType.
        /// </summary>
        public DataSet Get_ratewisedataData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Annexure_DALC_GetratewisedataData(AssesseeId, PremiseId, Fyear, objFormType, objReturnType, ref webexception);
        }
    }
}

namespace GSTBLL
{
    using GSTDALC;

    /// <summary>The dialogs, connection steps and record list of GST_Annexure_BLL.</summary>
    public partial class GST_Annexure_BLL
    {
        /// <summary>
        /// Returns the server's bool unchanged; nothing here acts on a false result, so the caller
        /// has to check it before relying on the selected database.
        /// </summary>
        static bool Switch_ClientDB(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectItaxClient(dbName); }

        /// <summary>
        /// Compresses the whole list into one byte array through GenFunc.CompressToBuffer, the
        /// byte[] form that Update_Data and Annexure_UpdateFile send as bData.
        /// </summary>
        static byte[] Serialize(List<EntityPChild> records) { return GenFunc.CompressToBuffer(records); }

        /// <summary>Ends the call's use of the server object (it closes its connection within each call).</summary>
        class Common_BLL_GST
        {
            /// <summary>
            /// Forwards to CloseClient and returns nothing, so a failure there can only reach the
            /// caller as an exception.
            /// </summary>
            public void Finalize_CurrentStatus(GetRemotClassObject remoteClient) { remoteClient.CloseClient(); }
        }

        class GST_ChildDetailsptions
        {
            /// <summary>
            /// A new EntityPChild per call, the record type Serialize compresses, so each staged
            /// record starts from defaults.
            /// </summary>
            public EntityPChild Get_ChildDetails() { return new EntityPChild(); }
        }

        /// <summary>
        /// The encoded table is not part of this source; this loader exists only so that its callers
        /// compile. Its captions answer null (default): they are read inside catch blocks, where a throw
        /// would escape the business method.
        /// </summary>
        static class ConfigurationManager
        {
            /// <summary>
            /// Like every member of this loader, the result is null: string concatenation treats it
            /// as empty, but calling a method on it throws NullReferenceException.
            /// </summary>
            public static string eBrasatia() { return default(string); }
            public static string ea4GHSG1() { return default(string); }
            public static string ea4GST45() { return default(string); }
            public static string ea4GST459() { return default(string); }
            public static string ea4GST460() { return default(string); }
            public static string ea4GST461() { return default(string); }
            public static string ea4GST462() { return default(string); }
            public static string ea4GST468() { return default(string); }
            public static string ea4GST469() { return default(string); }
            public static string ea4GST470() { return default(string); }
            public static string ea4GST477() { return default(string); }
            public static string ea4GST487() { return default(string); }
            public static string ea4GST496() { return default(string); }
            public static string ea4GST497() { return default(string); }
            public static string ea4GST507() { return default(string); }
            public static string ea4GST51() { return default(string); }
            public static string ea4GST52() { return default(string); }
            public static string ea4GST53() { return default(string); }
            public static string ea4GST530() { return default(string); }
            public static string ea4GST54() { return default(string); }
            public static string ea4GST55() { return default(string); }
            public static string ea4GST56() { return default(string); }
            public static string ea4GST57() { return default(string); }
            public static string ea4GST58() { return default(string); }
            public static string ea4GST59() { return default(string); }
            public static string ea4GST63() { return default(string); }
            public static string ea4GST64() { return default(string); }
            public static string ea4GSTR50() { return default(string); }
            public static string ea4bll() { return default(string); }
            public static string ea4ea59() { return default(string); }
            public static string ea4ea60() { return default(string); }
            public static string ea5GST1A() { return default(string); }
            public static string ea5GST1B() { return default(string); }
            public static string ea5GST512() { return default(string); }
            public static string ea5GST520() { return default(string); }
        }
    }
}
