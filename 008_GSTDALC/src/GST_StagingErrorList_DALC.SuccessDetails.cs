/*
 * Fetches staging success rows for one form, period, GSTIN and unit into a DataSet whose first
 * table is named StagingSuccessDetails. Outcomes are reported through the ref exception object
 * rather than thrown: an empty result, a failed adapter setup or a caught exception each leave a
 * message code on it.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;
using BrasatiaException;
using GSTEntity;
using WebGSTUtil;
using System.Runtime;
using Support;
namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        public DataSet GetStagingSuccessDetailsData(string FormType, int MonthId, int Fyear, string gstin, String unitcode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            // The caller's variable is always replaced with a fresh instance, so whatever it held
            // before is discarded.
            webexception = new BrasatiaException.BrasatiaException();
           
            // With an empty connection string nothing is queried, and an empty DataSet returns
            // with no message set.
            if (connectionString.Length > 0)
            {
                try
                {
                    String query = BuildErrorMessage(FormType, Fyear, MonthId, gstin, unitcode);

                    if (TryFillAdapter(query))
                    {
                 
                        dataAdapter.Fill(dsData);

                        logger.Close();

                        dsData.Tables[0].TableName = "StagingSuccessDetails";

                        // Zero rows is not treated as a failure; only a not-found message code is
                        // recorded.
                        if (dsData.Tables[0].Rows.Count == 0)
                            ActivityLogger.SetMessage(webexception, "msg_GST_MsgTrans_NotFound");
                    }
                    else
                    {
                        ActivityLogger.SetMessage(webexception, "msg_cmmn_processing_failed");
                    }

                }
                catch (Exception ex)
                {
                    logger.Close();
                    // Appends the full exception text and the logger's database to ErrorLog.txt in
                    // the executable's directory.
                    File.AppendAllText(Application.StartupPath + "\\ErrorLog.txt", "Error : " + ex.ToString() + logger.Database + Environment.NewLine);
                    ErrorLogger.SetError(webexception, ex.ToString());
                    ActivityLogger.SetMessage(webexception, "msg_cmmn_processing_failed");
                }
            }
            // Runs on every return path, including the empty and failed ones.
            dsData.RemotingFormat = SerializationFormat.Xml;
            return dsData;
        }
    }
}
