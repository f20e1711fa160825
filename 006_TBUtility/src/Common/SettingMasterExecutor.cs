using System.Collections;
using GSTBLL;

namespace TBUtility
{
    /// <summary>Writes the unit-to-package mapping through the setting master's business layer.</summary>
    public static class SettingMasterExecutor
    {
        public static bool Execute(GST_SettingMaster_BLL bll, ArrayList queries, ref BrasatiaException.BrasatiaException ex)
        {
            return BLLCommonMethods.ExecuteSP(bll, queries, ref ex);
        }
    }
}
