using System.Collections;
using System.Data;
using GSTBLL;

namespace TBUtility
{
    /// <summary>Runs the login-configuration queries through the setting master's business layer.</summary>
    public static class BLLCommonMethods
    {
        /// <summary>The rows the queries return; ex tells how the call ended.</summary>
        public static DataSet getData(GST_SettingMaster_BLL bll, ArrayList queries, ref BrasatiaException.BrasatiaException ex)
        {
            WebtelException.WebtelException result;
            DataSet data = bll.GetDataSet(queries, out result);
            ex = ExceptionCode.ToBrasatia(result);
            return data;
        }

        /// <summary>Runs the statements; ex tells how the call ended.</summary>
        public static bool ExecuteSP(GST_SettingMaster_BLL bll, ArrayList queries, ref BrasatiaException.BrasatiaException ex)
        {
            WebtelException.WebtelException result;
            bool done = bll.ExecuteQuery(queries, out result);
            ex = ExceptionCode.ToBrasatia(result);
            return done;
        }
    }
}
