using System.Collections;
using System.Data;
using GSTBLL;

namespace TBUtility
{
    /// <summary>Reads the unit-to-package mapping through the setting master's business layer.</summary>
    public static class SettingMasterAccess
    {
        public static DataSet GetData(GST_SettingMaster_BLL bll, ArrayList queries, ref BrasatiaException.BrasatiaException ex)
        {
            return BLLCommonMethods.getData(bll, queries, ref ex);
        }
    }
}
