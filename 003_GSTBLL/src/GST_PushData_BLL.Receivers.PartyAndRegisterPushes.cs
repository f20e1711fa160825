using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Net.Sockets;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
	/// <summary>
	/// Fields and receivers the pieces GST_PushData_BLL.cs, .SalePush, .SaleRecords, .PurchaseRecords, .DebitCreditNotePush and .AdvanceTaxPurchaseRecords use and no file
	/// held (the fields dns, dom, doc and dot are shared with the other pieces). Each receiver is
	/// joined to the member of this class, of bll_UtilFunction or of the server object that does
	/// the job it names.
	/// </summary>
	public partial class GST_PushData_BLL
	{
		// The exception object every data call of the push fills (out/ref), read after the call.
		private BrasatiaException.BrasatiaException dns;
		// The per-record errors of a push run, handed back to the caller at its end.
		private List<Push_ErrorList> dom;
		// The IGST total of the register being filled (the fourth running total beside
		// runningTotal, cgstAmount and sgstAmount).
		private decimal doc;
		// The id the last party save returned (the party push keeps it in lastSavedId); the
		// purchase push reads it under this name.
		private double dot { get { return lastSavedId; } set { lastSavedId = value; } }
		// The debit/credit note groups queued for InsertDebitCreaditNoteRegister.
		private List<EntityPChild> dpi;
		// The party row that the last Set...AuditEntry chose for the next SaveData.
		private object auditEntity;

		/// <summary>The text of the error a purchase line dated outside the return period gets.</summary>
		private readonly string ErrList_errDescription = "Invalid Invoice Date";

		#region Party master saves (GST_PushData_BLL.cs)

		/// <summary>The id the server hands back in ReturnValue, as a whole number.</summary>
		private static class Commonfunction
		{
			public static long Val(object value)
			{
				return (long)Utility.ConvertDecimal(value);
			}
		}

		// Each setter chooses the row the next Initialise_Class/SaveData pair sends; the row is
		// a new one (Add), so the server inserts it and returns its id.
		private void SetAuditEntry() { ChooseAuditEntity(vendorMaster); }
		private void SetGSTINAuditEntry() { ChooseAuditEntity(vendorGstinMaster); }
		private void SetUnitAuditEntry() { ChooseAuditEntity(vendorUnitMaster); }
		private void SetPartyAuditEntry() { ChooseAuditEntity(PartyMasterRecord); }

		private void ChooseAuditEntity(EntityBaseNew entity)
		{
			entity.EntityScriptType = GSTConstants.ScriptType.Add;
			auditEntity = entity;
		}

		/// <summary>Queues the chosen row alone as the batch SaveData sends.</summary>
		private void Initialise_Class()
		{
			PurchaseChild = new EntityPChild();
			partyChildren = new List<EntityPChild>();
			bll_Util.AddObjectToParentEPC(PurchaseChild, auditEntity);
			AddPartyMasterRecord();
		}

		/// <summary>Sends the queued party rows; the new row's id comes back in ReturnValue.</summary>
		private static class clsStatic
		{
			public static bool SaveData(GST_PushData_BLL owner, out BrasatiaException.BrasatiaException webexception)
			{
				WebtelException.WebtelException e = new WebtelException.WebtelException();
				owner.remoteClient.SelectDatabase(ClientDBName);
				bool result = owner.remoteClient.PushData_DALC_SaveEntities(bll_Util.ObjectToByteArray(owner.partyChildren), ref e);
				webexception = ExceptionCarrier.AsBrasatia(e);
				return result;
			}
		}

		private static bool IsValidEmail(string email)
		{
			return Regex.IsMatch(email, @"^[^@\s]+@[^@\s]+\.[^@\s]+$");
		}

		#endregion

		#region The own company looked up by GSTIN

		/// <summary>
		/// The organisation (assessee) and premise registered under the GSTIN, as one row of the
		/// table and column names the caller reads: the assessee id, the premise id, the name.
		/// </summary>
		private static DataSet GetCompanyByGstin(GetRemotClassObject remoteClient, string gstin, string tableName, string idColumn, string periodColumn, string nameColumn, out BrasatiaException.BrasatiaException webexception)
		{
			WebtelException.WebtelException e = new WebtelException.WebtelException();
			remoteClient.SelectDatabase(ClientDBName);
			DataSet found = remoteClient.PushData_DALC_GetCompanyByGSTIN(gstin, ref e);
			webexception = ExceptionCarrier.AsBrasatia(e);
			DataSet result = new DataSet();
			DataTable table = result.Tables.Add(tableName);
			table.Columns.Add(idColumn, typeof(long));
			table.Columns.Add(periodColumn, typeof(long));
			table.Columns.Add(nameColumn, typeof(string));
			if (found != null && found.Tables.Count > 0)
			{
				foreach (DataRow row in found.Tables[0].Rows)
					table.Rows.Add(row["AssesseeId"], row["PremiseId"], row["PremiseName"]);
			}
			return result;
		}

		private GetRemotClassObject GetConnection() { return remoteClient; }

		private sealed class CompanyMaster_DALC : bll_UtilFunction
		{
			public DataSet GetCompanyByGSTIN(string gstin, out BrasatiaException.BrasatiaException webexception)
			{
				return GetCompanyByGstin(remoteClient, gstin, "CompanyDetail", "CompanyID", "ID", "CompanyName", out webexception);
			}
		}

		private sealed class VendorMaster : bll_UtilFunction
		{
			public DataSet GetVendorGstinNo(string gstin, out BrasatiaException.BrasatiaException webexception)
			{
				return GetCompanyByGstin(remoteClient, gstin, "PartyCode", "ffinyear", "fmonthid", "FPCODE", out webexception);
			}
		}

		private sealed class DebitCreditChannel
		{
			private readonly GetRemotClassObject remoteClient;
			public DebitCreditChannel(GetRemotClassObject remoteClient) { this.remoteClient = remoteClient; }
			public DataSet CheckDebitCreditMasterExistence(string gstin, out BrasatiaException.BrasatiaException webexception)
			{
				return GetCompanyByGstin(remoteClient, gstin, "Table", "A", "updateflag", "B", out webexception);
			}
		}

		private DebitCreditChannel channel { get { return new DebitCreditChannel(remoteClient); } }

		#endregion

		#region Sale register push (GST_PushData_BLL.SalePush.cs)

		private static class ExportInLog
		{
			public static void exportLogData(string message) { GSTDALC.Log.getLoginLog7(message); }
		}

		private static class Utilities
		{
			public static void addProperty(EntityPChild row, object entity) { bll_Util.AddObjectToParentEPC(row, entity); }
			public static DialogResult TimeOutDisConnectionmsg(bll_UtilFunction owner) { return owner.MessageConnectionLost(); }
			public static void ClientClose(bll_UtilFunction owner) { owner.CloseConnectionForm(); }
			public static void ClientError(bll_UtilFunction owner, Exception ex, string caption) { owner.MessageException(ex, caption); }
		}

		private static class ExtensionMethods
		{
			public static byte[] ListToBytes(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
		}

		private static class MyExtensions
		{
			public static void GetFinYearDate(int monthId, int financialYear, out DateTime fromDate, out DateTime toDate)
			{
				fromDate = default(DateTime);
				toDate = default(DateTime);
				GSTUtility.GSTUtilityFunctions.GetCurrentMonthDateRange(monthId, financialYear, ref fromDate, ref toDate);
			}
		}

		private static class BussinessUtilFunction
		{
			public static void GetFinancialPeriod(int monthId, int financialYear, out DateTime fromDate, out DateTime toDate)
			{
				MyExtensions.GetFinYearDate(monthId, financialYear, out fromDate, out toDate);
			}
		}

		/// <summary>The same for the replica (_Rep) sale master.</summary>
		private static class gstVendormasterBLL
		{
			public static void InsertUpdateVendorMAster(GST_PushData_BLL owner) { owner.AddGST_SaleRegisterMaster_Rep(); }
		}

		private static class gstVendorGSTINMasterBLL
		{
			public static void AssignPartyCode(GST_PushData_BLL owner) { owner.AddSaleRegisterRecord_Rep(); }
		}

		private static class GstSalesRegisterBLL
		{
			public static bool InsertSalesRegisterInGST(GST_PushData_BLL owner, out BrasatiaException.BrasatiaException webexception) { return owner.InsertSaleRegister(out webexception); }
		}

		private static class GST_ItemwiseSaleRegisterBLL
		{
			public static bool InsertItemwiseSaleRegisterInGST(GST_PushData_BLL owner, out BrasatiaException.BrasatiaException webexception) { return owner.InsertSaleRegister_Rep(out webexception); }
		}

		private bool CheckVendorGSTIN(string gstin) { return CheckValidGSTIN(gstin); }

		#endregion

		#region Party and state reads (GST_PushData_BLL.SaleRecords.cs)

		private static class PartyMasterBAL
		{
			public static byte[] ObjectToByteArray(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
		}

		private static class DownloadPartyMaster_BLL
		{
			public static bool WorkedonWebServerEntityPChild_GSTR1(GetRemotClassObject remoteClient, byte[] data, ref BrasatiaException.BrasatiaException webexception)
			{
				WebtelException.WebtelException e = new WebtelException.WebtelException();
				bool result = remoteClient.PartyMaster_DALC_InsertPartyMaster(data, ref e);
				webexception = ExceptionCarrier.AsBrasatia(e);
				return result;
			}
		}

		private static class UserLogin_BLL
		{
			public static void ClosingConnectionLogin(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
		}

		private static class UtilityBAL
		{
			public static void LogWriter(string message) { GSTDALC.Log.getLoginLog7(message); }
		}

		private static class GSTU_BLL
		{
			/// <summary>The state master (TemplateUtility_DALC_GetStateData).</summary>
			public static DataSet DownloadStateMasterTable_GSTR1(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
			{
				WebtelException.WebtelException e = new WebtelException.WebtelException();
				DataSet result = remoteClient.TemplateUtility_DALC_GetStateData(ref e);
				webexception = ExceptionCarrier.AsBrasatia(e);
				return result;
			}
		}

		#endregion

		#region Purchase register push (GST_PushData_BLL.PurchaseRecords.cs)

		/// <summary>A yyyyMMdd number as a date text Convert.ToDateTime reads.</summary>
		private static string Format_Date(long yyyymmdd)
		{
			return ParseDigitsDate(yyyymmdd.ToString(CultureInfo.InvariantCulture)).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
		}

		private static bool IsValidTaxRate(decimal rate) { return GSTCommonFunctions.IsValidGSTRate(rate); }

		private const string PurchaseRegisterTable = "GST_2purchaseregistermaster";

		private static bool IsTableEmpty(GetRemotClassObject remoteClient, string dbName)
		{
			remoteClient.SelectDatabase(dbName);
			return remoteClient.PushData_DALC_TableRowCount(PurchaseRegisterTable) <= 0;
		}

		private static bool IsTableExists(GetRemotClassObject remoteClient)
		{
			return remoteClient.PushData_DALC_TableRowCount(PurchaseRegisterTable) >= 0;
		}

		private static void TextBoxEntry(string message) { GSTDALC.Log.getLoginLog7(message); }

		#endregion

		#region Debit/credit note push (GST_PushData_BLL.DebitCreditNotePush.cs)

		/// <summary>Loads the state table the push's checks read, as the other pushes do first.</summary>
		private void getCompanyMasterDetails() { LoadStateTable(); }

		private static void BussinessExceptionMessageBox(string message) { GSTDALC.Log.getLoginLog7(message); }

		private bool Check_PartyGST_val(string gstin) { return CheckValidGSTIN(gstin); }

		private void DocKeyCheck(GST_PushCreditDebitNoteRegister note) { AddChildDebitCreditNote(note); }
		private void DocKeyCheck_Rep(GST_PushCreditDebitNoteRegister note) { AddChildDebitCreditNote_Rep(note); }

		/// <summary>The lost-server prompt: Retry tries the upload again, Cancel gives up.</summary>
		private DialogResult ConnectionException() { return ShowMessageSrvConn(); }

		/// <summary>Before a retry, the server is asked again whether it answers.</summary>
		private void CheckServiceAvailability()
		{
			try
			{
				remoteClient.ApplicationRegistration_DALC_IsConnectedToServer();
			}
			catch (SocketException ex)
			{
				GSTDALC.Log.getLoginLog7(ex.Message);
			}
		}

		private void ReturnMessage(Exception ex, string caption) { MessageException(ex, caption); }

		#endregion

		#region Advance tax push (GST_PushData_BLL.AdvanceTaxPurchaseRecords.cs)

		private static class DalCommon
		{
			/// <summary>The state code a TIN/GSTIN starts with (its first two characters).</summary>
			public static string GetStateCodeFromTin(string tin)
			{
				string value = (tin ?? string.Empty).Trim();
				return value.Length >= 2 ? value.Substring(0, 2) : value;
			}
		}

		private static class GST_PushData_DALC
		{
			/// <summary>The advance tax rows (GST_AdvanceTaxR2_DALC_InsertRegMaster).</summary>
			public static bool InsertAdvanceTaxRegisterPurchase(GetRemotClassObject remoteClient, byte[] data, out BrasatiaException.BrasatiaException webexception)
			{
				webexception = new BrasatiaException.BrasatiaException();
				return remoteClient.GST_AdvanceTaxR2_DALC_InsertRegMaster(data, ref webexception);
			}

			public static bool InsertAdvanceTaxRegisterPurchase_Rep(GetRemotClassObject remoteClient, byte[] data, out BrasatiaException.BrasatiaException webexception)
			{
				return InsertAdvanceTaxRegisterPurchase(remoteClient, data, out webexception);
			}
		}

		#endregion
	}

	/// <summary>The value conversions and server calls the push pieces write as extension calls.</summary>
	public static class PushDataExtensions
	{
		/// <summary>The text of the value, empty for null.</summary>
		public static string ToStringNullable(this object value) { return Convert.ToString(value) ?? string.Empty; }
		public static string ToStringNullable(this string value) { return value ?? string.Empty; }

		/// <summary>The whole number the text holds; empty text is 0.</summary>
		public static int ToInt32(this string value)
		{
			string text = (value ?? string.Empty).Trim();
			return text.Length == 0 ? 0 : Convert.ToInt32(text, CultureInfo.InvariantCulture);
		}

		/// <summary>A yyyyMMdd text as a date.</summary>
		public static DateTime ToDatetime(this string value)
		{
			return DateTime.ParseExact((value ?? string.Empty).Trim(), "yyyyMMdd", CultureInfo.InvariantCulture);
		}

		public static byte[] Compress_Bytes(this List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }

		/// <summary>Selects the client database on the server object, as SelectDatabase does.</summary>
		public static bool TestAvailability(this GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
	}

    /// <summary>
    /// The members GST_PushData_BLL calls on PartyMaster_BLL under other names, joined to the
    /// PartyMaster_BLL members that do those jobs, and the two steps of the sale push that close a
    /// sale master into its party child and queue the child.
    /// </summary>
    public partial class PartyMaster_BLL
    {
        /// <summary>Runs one update statement on the party master (UpdatePartyMasterData).</summary>
        public bool ExecuteQuery(string Query, out BrasatiaException.BrasatiaException webexception)
        {
            return UpdatePartyMasterData(Query, out webexception);
        }

        /// <summary>The vendor, registration and unit rows of a party code, GSTIN and unit (CheckPartyUnitCodeExist).</summary>
        public DataSet GetPartyUnitDetail(string PartyCode, string PartyGSTIN, string UnitCode, out BrasatiaException.BrasatiaException webexception)
        {
            return CheckPartyUnitCodeExist(PartyCode, PartyGSTIN, UnitCode, out webexception);
        }

        /// <summary>The party rows of a party code (CheckPartyExist).</summary>
        public DataSet GetPartyByVendorCode(string PartyCode, out BrasatiaException.BrasatiaException webexception)
        {
            return CheckPartyExist(PartyCode, out webexception);
        }

        /// <summary>The parties of the organisation and premise with the party code (API_GetDataPartylist).</summary>
        public DataSet GetPartyMasterDataSet(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception, string PartyCode)
        {
            return API_GetDataPartylist(Assesseeid, PremiseId, out webexception, PartyCode);
        }

        /// <summary>Closes the filled sale master into the push's current party child.</summary>
        public static void InsertUpdatePartyMAster(GST_PushData_BLL pushData)
        {
            pushData.AddGST_SaleRegisterMaster();
        }

        /// <summary>Queues the push's current party child and starts the next one.</summary>
        public static void AssignPartyCode(GST_PushData_BLL pushData)
        {
            pushData.AddSaleRegisterRecord();
        }
    }

    /// <summary>
    /// The value conversions and the connection and error idioms GST_PushData_BLL calls as
    /// Utility.X, joined to bll_UtilFunction's dialogs and the server object's members.
    /// </summary>
    internal static partial class Utility
    {
        /// <summary>The text of the value, empty for null or DBNull.</summary>
        public static string ConvertString(object value)
        {
            return value == null || value is DBNull ? string.Empty : Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        /// <summary>The number the value holds, 0 when it holds none.</summary>
        public static decimal ConvertDecimal(object value)
        {
            decimal result;
            return decimal.TryParse(ConvertString(value).Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, out result) ? result : 0m;
        }

        /// <summary>The whole number the value holds (fractions cut off), 0 when it holds none or too large a one.</summary>
        public static int ConvertInt(object value)
        {
            decimal number = ConvertDecimal(value);
            return number > int.MaxValue || number < int.MinValue ? 0 : (int)number;
        }

        public static long ConvertLong(object value)
        {
            decimal number = ConvertDecimal(value);
            return number > long.MaxValue || number < long.MinValue ? 0L : (long)number;
        }

        /// <summary>Selects the client database on the server object.</summary>
        public static bool isConnectionEstablishedLogin(GetRemotClassObject remoteClient, string dbName)
        {
            return remoteClient.SelectDatabase(dbName);
        }

        /// <summary>The lost-server prompt (Yes/No).</summary>
        public static DialogResult exceptionSocketException(bll_UtilFunction owner)
        {
            return owner.MessageConnectionLost();
        }

        /// <summary>Closes the client after a lost server the user did not retry.</summary>
        public static void browerWebTelecompage(bll_UtilFunction owner)
        {
            owner.CloseConnectionForm();
        }

        public static DialogResult exception_CatchBLLMessage(bll_UtilFunction owner, Exception ex, string caption)
        {
            return owner.MessageException(ex, caption);
        }

        /// <summary>The state master the push checks state codes against.</summary>
        public static DataSet getPartyMasterStateDataSet(GST_PushData_BLL owner)
        {
            return owner.GetStateData();
        }
    }
}
