using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_AdvanceTaxR2_BLL, joined to the server object's members.</summary>
    public partial class GST_AdvanceTaxR2_BLL
    {
        static class GST_AdvanceTaxImpR2_DALC
        {
            public static bool InsertAdvanceTaxImportR2(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_AdvanceTaxR2_DALC_InsertRegMaster", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool DeleteAdvanceTaxR2Import(GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_AdvanceTaxR2_DALC_DeleteAdvanceTaxRegister", args);
                e = (BrasatiaException.BrasatiaException)args[0];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetInvoiceDataImportR2(GetRemotClassObject remoteClient, long InvoiceId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { InvoiceId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetAdvanceTaxR2InvoiceData", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetAdvancelistImportR2(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetAdvanceTaxR2List", args);
                e = (BrasatiaException.BrasatiaException)args[4];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool DeleteAdvanceTaxR2ById(GetRemotClassObject remoteClient, long Id, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Id, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_AdvanceTaxR2_DALC_DeleteAdvanceTaxR2ById", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetAdvanceTaxR2CurrentData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AdvanceTaxR2_DALC_GetCurrentMonthData", args);
                e = (BrasatiaException.BrasatiaException)args[4];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetAdvanceTaxR2CurrentYearData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AdvanceTaxR2_DALC_GetCurrentYearData", args);
                e = (BrasatiaException.BrasatiaException)args[3];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class TmpGST_AdvanceTaxImpR2_DALC
        {
            public static bool UpdateAdvanceTaxImportR2(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_AdvanceTaxR2_DALC_UpdateAdvanceTaxRegister", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
