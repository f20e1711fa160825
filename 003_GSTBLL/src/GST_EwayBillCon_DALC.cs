using System;
using System.Data;
using GSTBLL;

namespace GSTDALC
{
    /// <summary>The e-way bill master receiver of GST_EwayBillCons_BLL and GST_EwayBillNBulk_BLL, joined to the server object's members. The business classes construct it
    /// by this name (as GSTDALC.GST_EwayBillCon_DALC or through their using GSTDALC), so it stands in that namespace, inside this assembly.</summary>
    internal sealed class GST_EwayBillCon_DALC
    {
        public bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { bData, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "Gst_EwayBillbulkmaster_DALC_Insertgst", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[1]);
            return result;
        }
        public bool Update(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { bData, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "Gst_EwayBillbulkmaster_DALC_Update", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[1]);
            return result;
        }
        public DataSet GetInvNoEWayBilltMaster(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_EwayBillBulkMaster_DALC_GetInvNo_EWayBillMaster", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[4]);
            return result;
        }
        public bool DeleteewaybillByInvoiceId(GetRemotClassObject remoteClient, string InvoiceId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { InvoiceId, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "ewaybill_DALC_DeleteewaybillByInvoiceId", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[1]);
            return result;
        }
        public bool UpdateEwayBiilNoAndDate(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string EwayBillNo, string EwayBillDate, long id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, EwayBillNo, EwayBillDate, id, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "UpdateEwayBiilNoAndDate", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[7]);
            return result;
        }
        public bool UpdateEwayuserNameAndPassword(GetRemotClassObject remoteClient, string UserName, string UserPassword, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { UserName, UserPassword, AssesseeId, PremiseId, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "UpdateEwayuserNameAndPassword", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[4]);
            return result;
        }
        public DataSet Getgst_ewaybillconsmaster(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_gst_ewaybillconsmaster_DALC_Getgst_ewaybillconsmaster", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[4]);
            return result;
        }
        public DataSet GetTransporterNameAndID(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { AssesseeId, PremiseId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetTransporterNameAndID", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[2]);
            return result;
        }
        public DataSet GetTransporterVehicleNo(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, string transporterID, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { AssesseeId, PremiseId, transporterID, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetTransporterVehicleNo", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[3]);
            return result;
        }
        public DataSet CheckUseridAndPasswordOFEwayAPI(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int ApiCode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { AssesseeId, PremiseId, ApiCode, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "CheckUseridAndPasswordOFEwayAPI", args);
            webexception = ExceptionCarrier.AsWebtel((BrasatiaException.BrasatiaException)args[3]);
            return result;
        }
    }
}
