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
    /// joined to the business layer's helpers and to the server object's members (called by name
    /// while GSTDALC does not build their facade pieces).
    /// </summary>
    public partial class GST_PurchageRegisterMaster2B_BLL
    {
        /// <summary>The server could not be reached: Abort gives up the call, Retry tries again, Ignore leaves.</summary>
        static DialogResult ShowRetryMessageBox(bll_UtilFunction owner) { return owner.ConnectionErrFound(); }

        /// <summary>Ends the application unless the user's last answer to the lost server was Retry.</summary>
        static void HandleNetworkError(bll_UtilFunction owner) { owner.StopPrg(); }

        static DialogResult GSTExceptionMessageBox(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }

        static void CloseCon(GetRemotClassObject remoteClient) { remoteClient.CloseClient(); }

        static byte[] Serialize(List<EntityPChild> records) { return GenFunc.CompressToBuffer(records); }

        /// <summary>No setting of this source marks the client as an outlet, so records go in one payload.</summary>
        static bool lIsOutlet(GetRemotClassObject remoteClient) { return false; }

        /// <summary>The preference list is not part of this source; the call is refused.</summary>
        static ArrayList GetPreference()
        {
            throw new NotSupportedException("GetPreference: the preference list is not part of this source.");
        }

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
            public static bool InsertPurchageRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { bData, new BrasatiaException.BrasatiaException() };
                bool result = RemoteByName.Call<bool>(remoteClient, "PurchageRegisterMaster2B_DALC_InsertPurchageRegisterMaster2B", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdatePurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { bData, new WebtelException.WebtelException() };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST2BPurchage_DALC_UpdatePurchaseRegister2B", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[1]);
                return result;
            }
            public static DataSet GetInvoiceData(GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { InvoiceId, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetPurchageInvoiceData2B", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetInvoiceData(GetRemotClassObject remoteClient, long _AsseesseID, long _PremiseID, int _MonthId, int _Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { _AsseesseID, _PremiseID, _MonthId, _Fyear, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetPurchageInvoiceData2A", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public static bool Check2AInvoiceexist(GetRemotClassObject remoteClient, double AsseseeId, double Premiseid, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AsseseeId, Premiseid, Fyear, Monthid, new BrasatiaException.BrasatiaException() };
                bool result = RemoteByName.Call<bool>(remoteClient, "Check2AInvoiceexist", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public static DataSet GetInvoiceList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR2GetInvoiceList", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public static DataSet GetInvoiceListForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, new BrasatiaException.BrasatiaException() };
                byte[] result = RemoteByName.Call<byte[]>(remoteClient, "GSTR2GetInvoiceListForApproval", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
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

        static class GSTR3BValidation_DAL
        {
            public static DataSet GetGSTR2ASettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR2AGetSettledInvoices", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
            public static DataSet GetUnMappedPartyWithInvoice(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, IsISD, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetUnMappedPartyWithInvoice", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
            public static bool GetCFSData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, new BrasatiaException.BrasatiaException() };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_PurchaseRegisterMaster_DALC_GetCFSData", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static bool GetSNOData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, new BrasatiaException.BrasatiaException() };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_PurchaseRegisterMaster_DALC_GetSNOData", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetGSTR3BValidationData(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, string StateCode, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, StateCode, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetGSTR3BValidationData", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetPartyWithInvoice(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, TransactionType obj_TransType, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetPartyWithInvoice", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetUnMappedParty(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetUnMappedParty", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
        }

        static class GSTR2Reports_DAL
        {
            public static DataSet GetBLL_PremiseName(GetRemotClassObject remoteClient, long Assesseeid, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetRemote_PremiseName", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetGSTR2ADataAnnualy(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualy", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetGSTR2ADataAnnualyNew(GetRemotClassObject remoteClient, int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualy2A", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
        }

        static class GSTR1Reports_DAL
        {
            public static DataSet GetDataInvoiceslistCons(GetRemotClassObject remoteClient, int filtertype, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { filtertype, AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
                byte[] result = RemoteByName.Call<byte[]>(remoteClient, "PurchageRegisterMaster_DALC_GetInvoicelistCons", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return Multiplicites.GetDataSetFromByte(result);
            }
            public static DataSet GetDataInvoiceslistConsRatewise(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.PurchageRegisterMaster_DALC_GetInvoicelistConsRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetDownloadedCDNRmonthList(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseRegisterMaster_DALC_GetDownloadedCDNRmonthList", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
        }

        static class GSTR2B_DAL
        {
            public static DataSet GetGSTR2BSummaryConsolidated(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int args_fyear, int args_month, int args_eligibilty, int args_ReturnPeriod2B, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, args_fyear, args_month, args_eligibilty, args_ReturnPeriod2B, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster2B_DALC_GetGSTR2BSummaryConsolicated", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
            public static DataSet Get2BInvoiceListMonthlyComparision(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, int IsISD, int Carry2BData, int Carry2BDate, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, IsISD, Carry2BData, Carry2BDate, new WebtelException.WebtelException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST2BPurchage_DALC_Get2BInvoiceListMonthlyComparision", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[7]);
                return result;
            }
            public static DataSet Get2BDrCrListMonthlyComparision(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int MonthId, int IsISD, int Carry2BData, int Carry2BDate, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, IsISD, Carry2BData, Carry2BDate, new WebtelException.WebtelException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST2BPurchage_DALC_Get2BDrCrListMonthlyComparision", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[7]);
                return result;
            }
            public static DataSet Get2B_SettledInvoices(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, IsISD, new WebtelException.WebtelException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST2BPurchage_DALC_Get2B_SettledInvoices", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[5]);
                return result;
            }
            public static DataSet Get2B_SettledNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsISD, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, IsISD, new WebtelException.WebtelException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST2BPurchage_DALC_Get2B_SettledNotes", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[5]);
                return result;
            }
            public static DataSet Get2BInvoiceListForApprovalItem(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, out BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, IsISD, new WebtelException.WebtelException(), Carry2AData, Carry2ADate };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST2BPurchage_DALC_InvoiceListForMonthlyApprovalItem", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[5]);
                return result;
            }
            public static DataSet Get2BDrCrListForApprovalItem(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, out BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, IsISD, new WebtelException.WebtelException(), Carry2AData, Carry2ADate };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST2BPurchage_DALC_DrCrListForMonthlyApprovalItem", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[5]);
                return result;
            }
            public static bool Get2BInsertGenericList(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { bData, new WebtelException.WebtelException() };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST2BPurchage_DALC_InsertGeneric", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[1]);
                return result;
            }
        }

        static class GSTR3BReport_DAL
        {
            public static DataSet CheckGSTR2ATransMonthly(GetRemotClassObject remoteClient, int Fyear, int MonthId, int formType, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Fyear, MonthId, formType, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_CheckGSTR2ATransMonthly", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
        }

        static class GSTR4_DAL
        {
            public static DataSet GetGSTR_4ADataAnnualy(GetRemotClassObject remoteClient, int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetGSTR_4ADataAnnualy2A", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
        }

        static class Common_DAL
        {
            public static DataSet CheckGSTR2ATrans(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_CheckGSTR2ATrans", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet CheckGSTR2ATransMonthly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_CheckGSTR2ATransMonthly", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public static DataSet GetVendorStatusData(GetRemotClassObject remoteClient, long AssesseeID, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeID, PremiseId, Fyear, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetVendorStatusData", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet CheckPurchase202001Data(GetRemotClassObject remoteClient)
            {
                return RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetPurchaseJan2020Data", new object[0]);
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
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslist", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetDataInvoiceslistYearly(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslistYearly", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet GetDataSet(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, AL, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseRegisterMaster_DALC_GetDataSet", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
        }

    }
}
