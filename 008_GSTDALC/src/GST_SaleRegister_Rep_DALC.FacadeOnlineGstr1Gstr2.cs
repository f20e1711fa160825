using System.Data;

namespace GSTDALC
{
    public partial class GST_SaleRegister_Rep_DALC
    {
        /// <summary>The invoice list of GetRemotClassObject.OnlineGstr1Gstr2.cs, on the company database of the register it is given.</summary>
        public static DataSet GetInvoicelist(Support.DataBaseWrapper db, long AsseseeId, long Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_SaleRegister_Rep_DALC(db.Application).GetInvoicelist(AsseseeId, Premiseid, Fyear, Monthid, ref webexception);
        }
    }
}
