using System;
using System.Data;
using GSTBLL;

namespace GSTDALC
{
    /// <summary>The e-way bill print and reconciliation receiver of GST_EwayBillCons_BLL and GST_EwayBillNBulk_BLL, joined to the server object's members. The business classes construct it
    /// by this name (as GSTDALC.GST_EwayBillReco_DALC or through their using GSTDALC), so it stands in that namespace, inside this assembly.</summary>
    internal sealed class GST_EwayBillReco_DALC
    {
        public DataSet GetBusinessPlace(GetRemotClassObject remoteClient, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GST_EwayBillBulkMaster_DALC_GetBusinessPlace(PremiseId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public DataSet GetDataEWayBill(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, long PartyId, string PremiseStCode, string RecordType, int FromDate, int ToDate, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.DALC_GetDataEWayBill_DALC_GetDataEWayBill(AssesseeId, PremiseId, Fyear, MonthId, PartyId, PremiseStCode, RecordType, FromDate, ToDate, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public DataSet GST_EwayBillGetDataByID(GetRemotClassObject remoteClient, long id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GST_EwayBillGetDataByID(id, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
