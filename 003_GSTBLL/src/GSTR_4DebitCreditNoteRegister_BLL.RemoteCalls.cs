using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server object's members under the names GSTR_4DebitCreditNoteRegister_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool BLInsert(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GSTR4_DebitCreditNoteRegister_DALC_Insert", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static DataSet BLGetData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DebitCreditNoteRegister_DALC_GetData", args);
            webexception = (BrasatiaException.BrasatiaException)args[0];
            return result;
        }
        public static DataSet BLGetData(this GetRemotClassObject remoteClient, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { InvoiceId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_4GetDebitCreditData", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static bool BLUpdateGST4DrCrRegister(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "CreditDebit4_DALC_Update", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static byte[] BLGetData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            byte[] result = RemoteByName.Call<byte[]>(remoteClient, "GSTR4_DbCr_DALC_GetDbCrList", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet BLGetDataYearly(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DbCr_DALC_GetDbCrListYearly", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        public static DataSet BLGetDataForCompare(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DbCr_DALC_GetDbCrListForCompare", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static bool BLDelete(this GetRemotClassObject remoteClient, long NoteId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { NoteId, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GSTR4_DebitCreditNoteRegister_DALC_DeleteGSTR4DrCrNoteByNoteId", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static bool BLIfNoteExist(this GetRemotClassObject remoteClient, long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GSTR4_DebitCreditNoteRegister_DALC_IfNoteExist", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        public static DataSet BLGetCurrentMonthData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsInvalid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, IsInvalid, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DbCr_DALC_GetCurrentMonthData", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        public static DataSet BLGet4QuarterlyReport(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DbCr_DALC_GetquarterlyData", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetGSTR4SettledNotes(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DbCr_DALC_GetGSTR4SettledNotes", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet BLGetCDN_EligibilityITC(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DbCr_DALC_GetCDN_EligibilityITC", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet BLGet_GSTR4_DebitCredit_Note_Summary(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { (double)AssesseeId, (double)PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DebitCredit_Note_Summary", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet BLGet_GSTR4_DebitCredit_Note_SummaryRatewise(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { (double)AssesseeId, (double)PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR4_DebitCredit_Note_SummaryRatewise", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
    }
}
