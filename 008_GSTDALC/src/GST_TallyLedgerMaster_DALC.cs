/*
 * Reads Tally ledger master data through objGSTEntityClass.GetDataSetFromTable, either the whole
 * list or one entry chosen by a numeric Id. Each method fills its own dictionary with a query
 * string under PARAMETER_SP_NAME and then logs success. On an exception it writes to both logs and
 * returns the DataSet it holds.
 */
using System;
using System.Collections.Generic;
using System.Data;
namespace GSTDALC
{
    /// <summary>
    /// The GST_TallyLedgerMaster Data Access layer class responsible for all Database related events
   	/// </summary>
    public partial class GST_TallyLedgerMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Used only by the list fetch and recreated on each call.
        /// </summary>
        Dictionary<string, string> GST_TallyLedgerMaster_Att_Value;
        /// <summary>
        /// Used only by the by-Id fetch, kept apart from the list dictionary and recreated on each
        /// call.
        /// </summary>
        Dictionary<string, string> GST_TallyLedgerMaster_Att_Value1;
        public GST_TallyLedgerMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetDatagst_TallyLedgerMasterList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objAllDataSet = new DataSet();
            GST_TallyLedgerMaster_Att_Value = new Dictionary<string, string>();
            try
            {
                // No parameters are appended, so the query names only GST_TallyLedgerMaster.
                GST_TallyLedgerMaster_Att_Value[PARAMETER_SP_NAME] = "GST_TallyLedgerMaster";
                objAllDataSet = objGSTEntityClass.GetDataSetFromTable(this, GST_TallyLedgerMaster_Att_Value, ref webexception);
                objLogFile.Log(ClassName, Constant.Successfull);
            }
            catch (Exception ex)
            {
                objLogFile.LogError(ClassName, ex.Message);
                objWebGSTBALLog.WebGSTBALLog(ex);
            }
            return objAllDataSet;
        }

        public DataSet GetDatagst_TallyLedgerMasterById(double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objAllDataSet = new DataSet();
            GST_TallyLedgerMaster_Att_Value1 = new Dictionary<string, string>();
            try
            {
                // The numeric prmId is sent as the LedgerName value, so 15 gives
                // GST_TallyLedgerMaster?LedgerName=15.
                GST_TallyLedgerMaster_Att_Value1[PARAMETER_SP_NAME] = "GST_TallyLedgerMaster?LedgerName=" + prmId + "";
                objAllDataSet = objGSTEntityClass.GetDataSetFromTable(this, GST_TallyLedgerMaster_Att_Value1, ref webexception);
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
