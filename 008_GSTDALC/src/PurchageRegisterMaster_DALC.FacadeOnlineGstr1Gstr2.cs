using System.Data;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster_DALC
    {
        /// <summary>
        /// The GSTR-2 invoice list for approval (GetRemotClassObject.OnlineGstr1Gstr2.cs, form type 0). The query stands
        /// in PurchageRegisterMaster2B_DALC, which carries the same register methods; it runs on this
        /// object's company database.
        /// </summary>
        public DataSet GetInvoicelistForApproval(double AsseseeId, double Premiseid, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            return new PurchageRegisterMaster2B_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }).GetInvoicelistForApproval(AsseseeId, Premiseid, Fyear, Monthid, IsISD, ref webexception);
        }
    }
}
