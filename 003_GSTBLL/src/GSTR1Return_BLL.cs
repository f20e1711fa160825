/*
 * Fetches GSTR 1 return data for one financial year, month, assessee and premise through the
 * remote client. A socket error asks the user whether to retry, and the connect-query-close
 * attempt runs again while the user keeps choosing Retry.
 */
using System;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using BrasatiaException;
using System.Data;
using Services;

namespace GSTBLL
{
    public partial class GSTR1Return_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException webexception;
        private DialogResult result;
        public GSTR1Return_BLL()
            : base()
        {

        }

        /// <summary>
        /// The out parameter hides the webexception field of the same name, so only the caller's
        /// variable is set. If no attempt completes, the method returns the DataSet created before
        /// the loop.
        /// </summary>
        public DataSet GetDataGSTR1Return(int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = Gstr1ReturnQuery.GetDataGSTR1Return(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    // Any answer other than Retry shows the restart message and keeps that answer
                    // in the field, and the loop repeats only if the answer equals OK. Example:
                    // choosing Retry on the first socket error sets OK, so the connection and
                    // query run a second time.
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // A non-network error ends the loop.
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, "GSTR 1 Return");
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
    }
  
}
