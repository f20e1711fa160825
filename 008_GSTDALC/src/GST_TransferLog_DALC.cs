/*
 * Fetches transfer log rows in one call by passing a query string to
 * objGSTEntityClass.GetDataSetFromTable, then logs success. An exception is logged to both logs
 * and leaves the DataSet empty when it is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;
using BrasatiaException;

namespace GSTDALC
{
    /// <summary>
    /// The GST_TransferLog Data Access layer class responsible for fetching Transfer log details
   	/// </summary>
    public partial class GST_TransferLog_DALC : BaseDALC
    {
        Dictionary<string, string> GST_TransferLog_Att_Value;
        public GST_TransferLog_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetDataGST_TransferLog(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objAllDataSet = new DataSet();
            GST_TransferLog_Att_Value = new Dictionary<string, string>();
            try
            {
                // The Id is fixed at 0, since the caller supplies no filter.
                GST_TransferLog_Att_Value[PARAMETER_SP_NAME] = "SP_MasterLog?Id=0";
                objAllDataSet = objGSTEntityClass.GetDataSetFromTable(this, GST_TransferLog_Att_Value, ref webexception);
                objLogFile.Log(ClassName, Constant.Successfull);
            }
            catch (Exception ex)
            {
                objLogFile.LogError(ClassName, ex.Message);
                objWebGSTBALLog.WebGSTBALLog(ex);
            }
            return objAllDataSet;
        }
    }
}
