using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_1RHSNSummary_OutSup_BLL, joined to the server object's members.</summary>
    public partial class GST_1RHSNSummary_OutSup_BLL
    {
        static class db
        {
            public static bool DA_InsertGST_1RHSNSummary_OutSup(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_1RHSNSummary_OutSup_DALC_InsertGST_1RHSNSummary_OutSup", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool DA_UpdateHSNSummary(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_1RHSNSummary_OutSup_DALC_UpdateHSNSummary", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet DA_GetGST_1RHSNSummary_OutSup(GetRemotClassObject remoteClient, int pm_ReturnType, int pm_Month, int pm_Fyear, double pm_AssesseeId, double pm_PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { pm_ReturnType, pm_Month, pm_Fyear, pm_AssesseeId, pm_PremiseId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_1RHSNSummary_OutSup_DALC_GetDataGST_1RHSNSummary_OutSupList", args);
                e = (BrasatiaException.BrasatiaException)args[5];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool DA_IsSavedQtr(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int Rtype, out WebtelException.WebtelException webex)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, Rtype, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_1RHSNSummary_OutSup_DALC_IsSavedQtrly", args);
                e = (BrasatiaException.BrasatiaException)args[5];
                webex = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet DA_GetQtrlyData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, int Rtype, out WebtelException.WebtelException webex)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, Rtype, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_1RHSNSummary_OutSup_DALC_GetQtrlyData", args);
                e = (BrasatiaException.BrasatiaException)args[5];
                webex = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet DA_GetHSNFromSales_Annual(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out WebtelException.WebtelException webex)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_1RHSNSummary_OutSup_DALC_GetHSNFromSalesAnnual", args);
                e = (BrasatiaException.BrasatiaException)args[3];
                webex = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet DA_GetHSNFromPurchase_Annual(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out WebtelException.WebtelException webex)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_1RHSNSummary_OutSup_DALC_GetHSNFromPurchaseAnnual", args);
                e = (BrasatiaException.BrasatiaException)args[3];
                webex = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
