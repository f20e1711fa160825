using System;
using System.Data;
using GSTBLL;

namespace GSTDALC
{
    /// <summary>The generation-list receiver of GST_EwayBillCons_BLL and GST_EwayBillNBulk_BLL, joined to the server object's members. The business classes construct it
    /// by this name (as GSTDALC.GST_EwayBill_DALC or through their using GSTDALC), so it stands in that namespace, inside this assembly.</summary>
    internal sealed class GST_EwayBill_DALC
    {
        public DataSet GetDataToGenerate(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception, string startDate = "", string endDate = "")
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            BrasatiaException.BrasatiaException __e = e;
            DataSet result = remoteClient.GST_EwayBillBulkMaster_DALC_GetDataToGenerate(AssesseeId, PremiseId, Fyear, MonthId, ref __e, startDate, endDate);
            webexception = __e;
            return result;
        }
    }
}
