using System.Data;
using GSTBLL;

namespace TBUtility
{
    /// <summary>Reads the premises (units) through the premise master's business layer.</summary>
    public static class PremiseMasterAccess
    {
        public static DataSet GetPremises(GST_PremiseMaster_BLL bll, ref BrasatiaException.BrasatiaException ex)
        {
            BrasatiaException.BrasatiaException result;
            DataSet data = bll.GetAllPremiseList(out result);
            ex = result;
            return data;
        }

        /// <summary>The account packages for the query-mapping form's list; ex tells how the call ended.</summary>
        public static DataSet FillAcctPackageCombo(this GST_PremiseMaster_BLL bll, ref WebtelException.WebtelException ex)
        {
            BrasatiaException.BrasatiaException result;
            DataSet data = bll.GetAccountPkg(out result);
            ex = result;
            return data;
        }
    }
}
