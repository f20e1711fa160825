using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
	/// <summary>
	/// The fields, helpers and server receivers the pieces GST_PushData_BLL.DebitCreditNotePurchasePush.cs, .AdvanceTaxPush and .AdvanceTaxPurchasePush use and
	/// no file held: the purchase debit/credit note push, the advance tax (import) push and the
	/// advance tax purchase push. Each receiver forwards to the server object's member doing its job.
	/// </summary>
	public partial class GST_PushData_BLL
	{
		// The per-record errors of the purchase note push: the same list as dom.
		private List<Push_ErrorList> objerr
		{
			get { return dom; }
			set { dom = value; }
		}

		// The carrier the purchase note push's data calls fill (out/ref), read after the call.
		private WebtelException.WebtelException objWebtelException;

		#region the first and last day of the pushed month

		private void GetMonthDateRange(int month, int finYear, ref DateTime fromDate, ref DateTime toDate)
		{
			GSTUtility.Utility.Acc_FinancialPeriod(month, finYear, ref fromDate, ref toDate);
		}

		/// <summary>A date written as the digits yyyyMMdd (e.g. 20240315).</summary>
		private static DateTime ParseDigitsDate(string digits)
		{
			return DateTime.ParseExact(digits.Trim(), "yyyyMMdd", CultureInfo.InvariantCulture);
		}

		private static class Ordinary
		{
			public static DateTime StringtoDateTime(string digits)
			{
				return ParseDigitsDate(digits);
			}
		}

		#endregion

		#region plain conversions of the pushed values

		/// <summary>
		/// The conversions the advance tax purchase push reads its values with: blank, null or
		/// non-numeric text counts as 0 (or ""), so the validation codes report it.
		/// </summary>
		private static class Misc
		{
			public static string getmyType(object value) { return Utility.ConvertString(value); }

			public static decimal getdecimal(object value) { return Utility.ConvertDecimal(value); }

			public static int getint(object value) { return Utility.ConvertInt(value); }

			public static long getlong(object value) { return Utility.ConvertLong(value); }

			public static DateTime getDateTimeAsDB(string digits)
			{
				return ParseDigitsDate(digits);
			}

			public static byte[] EntityPurchaseMasterArrayToByteArray(List<EntityPChild> rows)
			{
				return EntityListSerializer.SerializeEntityListDS(rows);
			}
		}

		/// <summary>The amount as a decimal; blank or non-numeric counts as 0.</summary>
		private static decimal CheckDecimal(object value)
		{
			return Misc.getdecimal(value);
		}

		/// <summary>The text trimmed; null counts as "".</summary>
		private static string CheckString(object value)
		{
			return Misc.getmyType(value).Trim();
		}

		#endregion

		#region trace and dialogs

		private static void GetProcessingLog(string text)
		{
			Diagnostics.Write(text);
		}

		private static ApplicationLogWriter bol_ApplicationLog
		{
			get { return ApplicationLogWriter.Instance; }
		}

		private sealed class ApplicationLogWriter
		{
			internal static readonly ApplicationLogWriter Instance = new ApplicationLogWriter();

			public void WriteAppLog(string text)
			{
				Diagnostics.Write(text);
			}
		}

		private static class ExceptionHandlerBLL
		{
			public static string GetException(WebtelException.WebtelException carrier)
			{
				return BrasatiaException.BrasatiaException.GetMessage(carrier);
			}
		}

		/// <summary>The server could not be reached: Retry tries again, Cancel gives up.</summary>
		private DialogResult CheckInternet()
		{
			return ShowMessageSrvConn();
		}

		private DialogResult ShowExceptionMessageBox(Exception ex, string caption)
		{
			return ShowMessageError(ex, caption);
		}

		/// <summary>The server could not be reached: OK tries again, Cancel leaves the application.</summary>
		private static DialogResult Retry(bll_UtilFunction owner)
		{
			return owner.Communication_Error_Exit();
		}

		private static void CommonAbortProcess(bll_UtilFunction owner)
		{
			owner.ExitApplication();
		}

		private static DialogResult ShowExceptionMessage(bll_UtilFunction owner, Exception ex, string caption)
		{
			return owner.ShowMessageError(ex, caption);
		}

		private static class CommonMessage
		{
			/// <summary>The caption of the business layer's messages.</summary>
			public static string CommonMessageStartUp()
			{
				return "GST Instant Billing Software";
			}
		}

		/// <summary>The captions of the insert and read failures: the business layer's encoded captions.</summary>
		private static class AppMessages
		{
			public static string Msg_InsActionFailureMsg { get { return ConstClass.ErrorMsg_Insert; } }
			public static string Msg_SelRecMsg { get { return ConstClass.ErrorMsg_Get; } }
		}

		#endregion

		#region texts and names of the purchase note push

		/// <summary>The tags of the advance tax push's error entries (Push_ErrorList.AddErrorList).</summary>
		private static class XmlTag
		{
			public const string Err_MsgTag = "Err_Msg";
			public const string Err_BillNoTag = "Err_BillNo";
			public const string Err_RowObjTag = "Err_RowObj";
		}

		/// <summary>
		/// The encoded message table of the purchase note push (error texts and the note names its
		/// checks compare with) is not part of this source; this loader exists only so that its
		/// callers compile.
		/// </summary>
		private static class ErrorMessages
		{
			static string Hidden() { throw new NotSupportedException("GST_PushData_BLL.ErrorMessages: the encoded message table is not part of this source."); }

			public static string ExcelRowCntHanlde { get { return Hidden(); } }
			public static string MasterSettings { get { return Hidden(); } }
			public static string monthName { get { return Hidden(); } }
			public static string SeqNo { get { return Hidden(); } }
			public static string SupplyCode { get { return Hidden(); } }
			public static string Partycode { get { return Hidden(); } }
			public static string BillSeriesNotFound { get { return Hidden(); } }
			public static string Already_PartyAccountnotFound { get { return Hidden(); } }
			public static string Already_ExitAccountNotFound { get { return Hidden(); } }
			public static string purdate { get { return Hidden(); } }
			public static string Deleted { get { return Hidden(); } }
			public static string Disabled { get { return Hidden(); } }
			public static string Already_Stock { get { return Hidden(); } }
			public static string Strtarprice { get { return Hidden(); } }
		}

		/// <summary>
		/// The encoded resource table of the advance tax purchase push (its messages, the supply
		/// categories and the names of the register table and filter) is not part of this source;
		/// this loader exists only so that its callers compile.
		/// </summary>
		private static class Resources
		{
			static string Hidden() { throw new NotSupportedException("GST_PushData_BLL.Resources: the encoded resource table is not part of this source."); }

			public static string Auto_gstO_gstO_17 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_18 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_19 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_20 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_21 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_22 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_29 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_30 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_31 { get { return Hidden(); } }
			public static string Auto_gstO_gstO_32 { get { return Hidden(); } }
			public static string GST_SupplyCategory_1 { get { return Hidden(); } }
			public static string GST_SupplyCategory_2 { get { return Hidden(); } }
			public static string GST_SupplyCategory_3 { get { return Hidden(); } }
			public static string GST_SupplyCategory_4 { get { return Hidden(); } }
			public static string GST_MessageSeparator { get { return Hidden(); } }
			public static string GST_AdvanceTaxRegisterTable { get { return Hidden(); } }
			public static string GST_AdvanceTaxSupplyTypeFilter { get { return Hidden(); } }
			public static string GST_FilterClose { get { return Hidden(); } }
			public static string CommonLabelsAndMessage_CommonLandM_Completed { get { return Hidden(); } }
		}

		/// <summary>
		/// The flags, separators and names the purchase note push builds its registers and filters
		/// with: the Y/YES/N flags and the "!" key separator of the sale note push (.DebitCreditNotePush), and the
		/// columns of the pushed register GST2_DbCrPurchaseRegister (its entity's members).
		/// </summary>
		private static class PushCommonPurSalVouValiables
		{
			public const string FlagY = "Y";
			public const string FlagYes = "YES";
			public const string FlagN = "N";
			public const string KeySeparator = "!";
			public const string LogSeparator = " - ";
			// The table of the party's client, firm and account name that the GSTIN lookup fills.
			public const string _PartyCode = "PartyCode";
			public const string ClientIdColumn = "ClientId_FK";
			public const string FirmIdColumn = "FirmId_FK";
			public const string AccountName = "AccountName";
			// The month's pushed notes: the register table and the filter on its key columns.
			public const string DbCrPurchaseTable = "GST2_DbCrPurchaseRegister";
			public const string SeqNoFilter = "SeqNo='";
			public const string TchNameFilter = "' AND TchName='";
			public const string UserIdFilter = "' AND UserId=";
			public const string FilterEnd = "";
		}

		/// <summary>
		/// The limits and steps of the purchase note push: the batch limit of the sale note push
		/// (.DebitCreditNotePush), the steps that close a master (.AdvanceTaxPush's AddGST_DebitCreditNotePurchase*) and the
		/// bill-series check against the series master.
		/// </summary>
		private static class PushCommonValiables
		{
			public const int Rec_Count = 1000;
			public const int Zero_Rec = 0;
			// The ids a push starts from; the party lookup replaces them with the party's.
			public const long ClientId = 0;
			public const long FirmId = 0;
			// Pushed entries carry data-entry type 2, as the sale note push marks its pushed notes.
			public const short DbCrNoteType = 2;

			public static bool IsBillSeriesExist(GST_PushData_BLL owner, string series)
			{
				BrasatiaException.BrasatiaException webexception = new BrasatiaException.BrasatiaException();
				owner.remoteClient.SelectDatabase(ClientDBName);
				DataSet ds = owner.remoteClient.GetSeriesMasterData(owner.CompanyId, owner.EndPeriod, owner.FinancialYear, ref webexception);
				owner.remoteClient.CloseConnection();
				if (ds == null)
					return false;
				foreach (DataTable table in ds.Tables)
				{
					foreach (DataRow row in table.Rows)
					{
						foreach (object cell in row.ItemArray)
						{
							if (string.Equals(Misc.getmyType(cell).Trim(), series, StringComparison.OrdinalIgnoreCase))
								return true;
						}
					}
				}
				return false;
			}

			public static void Push_PurchasedatatoTables(GST_PushData_BLL owner)
			{
				owner.AddGST_DebitCreditNotePurchaseRegisterMaster();
			}

			public static void DbCr_Push_PurchasedatatoTables(GST_PushData_BLL owner)
			{
				owner.AddDebitCreditNotePurchaseRegisterRecord();
			}

			public static void _Push_PurchasedatatoTables(GST_PushData_BLL owner)
			{
				owner.AddGST_DebitCreditNotePurchaseRegisterMaster_Rep();
			}

			public static void DbCr_Push_PurchasedatatoTables_dup(GST_PushData_BLL owner)
			{
				owner.AddDebitCreditNotePurchaseRegisterRecord_Rep();
			}

			public static void Insert_Purchase_Data_Assign_purchase(GST_PushData_BLL owner, GST_PushCreditDebitNoteRegisterPurchase rec)
			{
				owner.AddChildDebitCreditNotePurchase(rec);
			}

			public static void Insert_Purchase_Data_Assign_purchase_dup(GST_PushData_BLL owner, GST_PushCreditDebitNoteRegisterPurchase rec)
			{
				owner.AddChildDebitCreditNotePurchase_Rep(rec);
			}
		}

		#endregion

		#region receivers of the sale note details (.DebitCreditNotePurchasePush) and the purchase note push

		/// <summary>The sale note detail just filled goes into the current note (.DebitCreditNotePush's AddGST_DebitCreditNoteDetails).</summary>
		private static class bobdlc_common
		{
			public static readonly SaleNoteDetailAdder bl_HomeBLL = new SaleNoteDetailAdder(false);
			public static readonly SaleNoteDetailAdder bl_ReportBLL = new SaleNoteDetailAdder(true);
		}

		private sealed class SaleNoteDetailAdder
		{
			readonly bool duplicate;

			internal SaleNoteDetailAdder(bool duplicate)
			{
				this.duplicate = duplicate;
			}

			public void SavedGST_DebitCreditNoteDetails(GST_PushData_BLL owner)
			{
				if (duplicate)
					owner.AddGST_DebitCreditNoteDetails_Rep();
				else
					owner.AddGST_DebitCreditNoteDetails();
			}
		}

		/// <summary>Sends the queued purchase notes (.AdvanceTaxPush's InsertDebitCreaditNotePurchaseRegister and _Rep).</summary>
		private static class bol_PushPending
		{
			public static bool GetPendingPurchase(GST_PushData_BLL owner, out WebtelException.WebtelException webexception)
			{
				return owner.InsertDebitCreaditNotePurchaseRegister(out webexception);
			}

			public static bool GetPendingPurchaseDup(GST_PushData_BLL owner, out WebtelException.WebtelException webexception)
			{
				return owner.InsertDebitCreaditNotePurchaseRegister_Rep(out webexception);
			}
		}

		private FormLoadReceiver bol_FormLoad
		{
			get { return new FormLoadReceiver(this); }
		}

		private sealed class FormLoadReceiver
		{
			readonly GST_PushData_BLL owner;

			internal FormLoadReceiver(GST_PushData_BLL owner)
			{
				this.owner = owner;
			}

			/// <summary>The setting master of the push's company and firm.</summary>
			public DataSet GetMasterSettingsGSTTIN()
			{
				BrasatiaException.BrasatiaException webexception = new BrasatiaException.BrasatiaException();
				owner.remoteClient.SelectDatabase(ClientDBName);
				DataSet ds = owner.remoteClient.GST_SettingMaster_DALC_GetDataGST_SettingMasterList(owner.CompanyId, owner.EndPeriod, ref webexception);
				owner.remoteClient.CloseConnection();
				return ds;
			}
		}

		private PartyLookupReceiver bol_BusinessLogicLayer
		{
			get { return new PartyLookupReceiver(this); }
		}

		private PartyLookupReceiver RegistrationLookup
		{
			get { return new PartyLookupReceiver(this); }
		}

		/// <summary>
		/// The client (assessee) and firm (premise) registered under a GSTIN (GetCompanyByGstin), in
		/// the table and column names each caller reads.
		/// </summary>
		private sealed class PartyLookupReceiver
		{
			readonly GST_PushData_BLL owner;

			internal PartyLookupReceiver(GST_PushData_BLL owner)
			{
				this.owner = owner;
			}

			public PartyLookupReceiver GETINSTANCE()
			{
				return this;
			}

			public DataSet GetAccountHeadstate(string gstin, out WebtelException.WebtelException webexception)
			{
				BrasatiaException.BrasatiaException carrier;
				DataSet ds = GetCompanyByGstin(owner.remoteClient, gstin, PushCommonPurSalVouValiables._PartyCode, PushCommonPurSalVouValiables.ClientIdColumn, PushCommonPurSalVouValiables.FirmIdColumn, PushCommonPurSalVouValiables.AccountName, out carrier);
				owner.remoteClient.CloseConnection();
				webexception = carrier;
				return ds;
			}

			public DataSet GetRegistrationDetails(string gstin, out BrasatiaException.BrasatiaException webexception)
			{
				DataSet ds = GetCompanyByGstin(owner.remoteClient, gstin, "Registration", "CompanyId", "GST_AdvanceTaxImpMasterId", "CompanyName", out webexception);
				owner.remoteClient.CloseConnection();
				return ds;
			}
		}

		/// <summary>The party GSTIN stands in the party master of the push's company and firm.</summary>
		private bool ChkIfPartyIsRegisteredOrNot(string gstin)
		{
			WebtelException.WebtelException webexception = new WebtelException.WebtelException();
			remoteClient.SelectDatabase(ClientDBName);
			bool exists = remoteClient.PartyMaster_DALC_IsGSTINExist(string.Empty, gstin, CompanyId, EndPeriod, ref webexception);
			remoteClient.CloseConnection();
			return exists;
		}

		/// <summary>The ledger stands in the ledger master (column LedgerName), compared without case.</summary>
		private bool IsLedgerNameExist(string ledgerName)
		{
			WebtelException.WebtelException webexception = new WebtelException.WebtelException();
			remoteClient.SelectDatabase(ClientDBName);
			DataSet ds = remoteClient.gst_TallyLedgerMaster_DALC_GetDatagst_TallyLedgerMasterList(ref webexception);
			remoteClient.CloseConnection();
			if (ds == null)
				return false;
			foreach (DataTable table in ds.Tables)
			{
				if (!table.Columns.Contains("LedgerName"))
					continue;
				foreach (DataRow row in table.Rows)
				{
					if (string.Equals(Misc.getmyType(row["LedgerName"]).Trim(), Misc.getmyType(ledgerName).Trim(), StringComparison.OrdinalIgnoreCase))
						return true;
				}
			}
			return false;
		}

		/// <summary>The purchase note registers go to the GSTR-2 note register insert (GetRemotClassObject.ReturnsAndGstr2.cs).</summary>
		private static class gService
		{
			public static bool InsertDebitCreaditNotePurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
			{
				BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
				bool result = remoteClient.GSTR2_DebitCreditNoteRegister_DALC_Insert(bData, ref e);
				webexception = e;
				return result;
			}

			public static bool InsertDebitCreaditNotePurchaseRegister_Rep(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
			{
				return InsertDebitCreaditNotePurchaseRegister(remoteClient, bData, out webexception);
			}
		}

		private static class XmlSerializeHelper
		{
			public static byte[] Serialize(List<EntityPChild> rows)
			{
				return EntityListSerializer.SerializeEntityListDS(rows);
			}
		}

		#endregion

		#region receivers of the advance tax pushes

		/// <summary>The advance tax (import) registers go to the advance tax import insert (GetRemotClassObject.ComputationDrCrAdvance.cs).</summary>
		private static class TransactionImport_DALC
		{
			public static bool GST_PurchaseAdvanceTax_Save(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
			{
				WebtelException.WebtelException e = webexception;
				bool result = remoteClient.GST_AdvanceTaxImp_DALC_InsertRegMaster(bData, ref e);
				webexception = ExceptionCarrier.AsBrasatia(e);
				return result;
			}
		}

		private static class BeginTransaction_DALC
		{
			public static void CommitTransaction(GetRemotClassObject remoteClient)
			{
				remoteClient.CommitTransaction();
			}

			/// <summary>A server object with the client database selected.</summary>
			public static GetRemotClassObject ClientsHeadOfficeConnection()
			{
				GetRemotClassObject client = new GetRemotClassObject();
				client.SelectDatabase(ClientDBName);
				return client;
			}
		}

		/// <summary>The advance tax purchase registers of the month (GST_AdvanceTaxR2).</summary>
		private static class PushAdvanceTaxRegisterPurchase_DALC
		{
			public static DataSet LoadAdvanceTaxRegister(GetRemotClassObject remoteClient, long assesseeId, long premiseId, int fyear, int monthId, ref BrasatiaException.BrasatiaException webexception)
			{
				return remoteClient.GST_AdvanceTaxR2_DALC_GetCurrentMonthData(assesseeId, premiseId, fyear, monthId, ref webexception);
			}
		}

		/// <summary>The client and firm registered under a GSTIN (GetCompanyByGstin), in the names the advance tax purchase push reads.</summary>
		private static class EntityMaster_DALC
		{
			public static DataSet LoadDetail(GetRemotClassObject client, string gstin, out BrasatiaException.BrasatiaException webexception)
			{
				DataSet ds = GetCompanyByGstin(client, gstin, "Customer_Supplier_Data", "FYear", "Date", "Name", out webexception);
				client.CloseConnection();
				return ds;
			}
		}

		#endregion
	}

	/// <summary>
	/// Members of the server object the purchase note push and the advance tax push call on it,
	/// joined to the facade members doing the job (they stand in GetRemotClassObject.ComputationDrCrAdvance.cs and .ReturnsAndGstr2.cs).
	/// </summary>
	internal static class PushDataNoteAndAdvanceRemoteCalls
	{
		// GetRemotClassObject.ReturnsAndGstr2.cs: the month's GSTR-2 debit/credit notes of the client and firm.
		public static DataSet GetDbCrPurchaseRegister(this GetRemotClassObject remoteClient, long assesseeId, long premiseId, int fyear, int monthId, ref WebtelException.WebtelException webexception)
		{
			BrasatiaException.BrasatiaException e = ExceptionCarrier.AsBrasatia(webexception) ?? new BrasatiaException.BrasatiaException();
			DataSet result = remoteClient.GSTR2_DbCr_DALC_GetDbCrList(assesseeId, premiseId, fyear, monthId, ref e);
			webexception = e;
			return result;
		}

		// GetRemotClassObject.ComputationDrCrAdvance.cs: the month's advance tax (import) registers of the client and firm.
		public static DataSet GetGST_AdvanceTaxImpMaster(this GetRemotClassObject remoteClient, long assesseeId, long premiseId, int fyear, int monthId, ref BrasatiaException.BrasatiaException webexception)
		{
			WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
			DataSet result = remoteClient.AdvanceTaxImp_DALC_GetCurrentMonthData(assesseeId, premiseId, fyear, monthId, ref e);
			webexception = ExceptionCarrier.AsBrasatia(e);
			return result;
		}
	}
}
