using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_DbCrPurchaseRegister2B_BLL (the GSTR-2B purchase notes), joined to the server object's members.</summary>
    public partial class GST_DbCrPurchaseRegister2B_BLL
    {
        static class cls_GST_DbCrPurchaseRegister2B
        {
            public static bool DeleteCreditDebitNoteRegister(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                object[] args = new object[] { w };
                bool result = RemoteByName.Call<bool>(remoteClient, "CrDbPurchase2B_DALC_DeleteCrDbNote", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[0]);
                return result;
            }
            public static bool GetCFSData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, w };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_DbCrPurchase2B_DALC_GetCFSData", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[4]);
                return result;
            }
            public static DataSet GetGSTR2ADbCrList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, w };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetGSTR2BDrCrList", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[6]);
                return result;
            }
            public static DataSet GetGSTR2ADbCrListForApproval(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, IsISD, w };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetGSTR2BDrCrListForApproval", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[5]);
                return result;
            }
            public static DataSet GetGSTR2ASettledNotes(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, w };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetGSTR2BSettledNotes", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[6]);
                return result;
            }
            public static DataSet GetPurchageDrCrData(GetRemotClassObject remoteClient, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetPurchaseDrCrData2B(InvoiceId, ref w);
                webexception = ExceptionCarrier.AsBrasatia(w);
                return result;
            }
            public static bool InsertDbCrPurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                object[] args = new object[] { bData, w };
                bool result = RemoteByName.Call<bool>(remoteClient, "CrDbPurchase2B_DALC_InsertCrDbNote", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[1]);
                return result;
            }
            public static bool UpdateDbCrPurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException w = new WebtelException.WebtelException();
                object[] args = new object[] { bData, w };
                bool result = RemoteByName.Call<bool>(remoteClient, "CrDbPurchase2B_DALC_UpdateCrDbNote", args);
                webexception = ExceptionCarrier.AsBrasatia((WebtelException.WebtelException)args[1]);
                return result;
            }
        }
    }
}
