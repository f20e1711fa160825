using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_AdvanceAdjustment_BLL, joined to the server object's members.</summary>
    public partial class GST_AdvanceAdjustment_BLL
    {
        static class GST_AdvanceAdjustmentDetailR2_DALC
        {
            public static EntityPChild GetGST_AdvanceAdjustmentMasterR2Struct(EntityPChild row) { return row; }
        }
        static class GST_AdvanceAdjustmentR2_DALC
        {
            public static void AddGST_InvoicewiseAdjustmentR2(EntityPChild row, object child) { row.ChildEntityList.Add(child); }
        }
        static class GST_AdvanceAdjustment_DALC
        {
            public static DataSet GetDataAdvance(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { Fyear, MonthId, Assesseeid, PremiseId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AdvanceAdjustment_DALC_GetDataGST_AdvanceAdjustmentList", args);
                e = (WebtelException.WebtelException)args[4];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetDataSaleRegister(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AdvanceAdjustment_DALC_GetDataSaleRegister", args);
                e = (WebtelException.WebtelException)args[6];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetDataSaleRegisterByPartyList(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyIdList, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { Fyear, MonthId, Assesseeid, PremiseId, PartyIdList, FormType, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AdvanceAdjustment_DALC_GetDataSaleRegisterByPartyList", args);
                e = (WebtelException.WebtelException)args[6];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool InsertAdvanceTaxAdjustment(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "gst_advanceadjustment_DALC_Insertgst_advanceadjustment", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetDataAdvanceTaxAdjustment(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AdvanceAdjustment_DALC_GetDataAdvanceTaxAdjustment", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
            public static DataSet GetDataAdvanceTaxAdjustmentbyId(GetRemotClassObject remoteClient, double prmgst_advanceadjustmentId, int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { prmgst_advanceadjustmentId, Fyear, MonthId, Assesseeid, PremiseId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "gst_advanceadjustment_DALC_GetDatagst_advanceadjustmentById", args);
                e = (WebtelException.WebtelException)args[5];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool DeleteAdjustmentsById(GetRemotClassObject remoteClient, Int64 AdjustId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AdjustId, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_AdvanceAdjustment_DALC_DeletebyId", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateAdvanceAdjustmentRegister(GetRemotClassObject remoteClient, Byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "gst_advanceadjustment_DALC_Update", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetDataAdjustmentbyAdvanceId(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, int FormType, double AdvanceId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { Fyear, MonthId, Assesseeid, PremiseId, FormType, AdvanceId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AdvanceAdjustment_DALC_GetDataAdjustmentByAdvanceId", args);
                e = (WebtelException.WebtelException)args[6];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet IsDocumentAdjusted(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, string DocumentNo, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, DocumentNo, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "gst_advanceadjustment_DALC_IsDocumentAdjusted", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet GetAdvanceTaxSale(GetRemotClassObject remoteClient, Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, int masterType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, Fyear, MonthId, masterType, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AdvanceAdjustment_DALC_GetAdvanceTaxSaleProc", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
        }
    }
}
