using System;
using System.Data;
using GSTBLL;

namespace GSTDALC
{
    /// <summary>The consolidated e-way bill receiver of GST_EwayBillCons_BLL and GST_EwayBillNBulk_BLL, joined to the server object's members. The business classes construct it
    /// by this name (as GSTDALC.GST_EwayBillCons_DALC or through their using GSTDALC), so it stands in that namespace, inside this assembly.</summary>
    internal sealed class GST_EwayBillCons_DALC
    {
        public bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Gst_EwayBillbulkmaster_DALC_Insertgst(bData, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public bool Update(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Gst_EwayBillbulkmaster_DALC_Update(bData, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GST_EwayBillBulkMaster_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
