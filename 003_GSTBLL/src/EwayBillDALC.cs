using System;
using System.Data;
using GSTBLL;

namespace GSTDALC
{
    /// <summary>The e-way portal login receiver of GST_EwayBillCons_BLL and GST_EwayBillNBulk_BLL, joined to the server object's members. The business classes construct it
    /// by this name (as GSTDALC.EwayBillDALC or through their using GSTDALC), so it stands in that namespace, inside this assembly.</summary>
    internal sealed class EwayBillDALC
    {
        public DataSet CheckUseridAndPasswordOFEwayBill(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.CheckUseridAndPasswordOFEwayBill(AssesseeId, PremiseId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
