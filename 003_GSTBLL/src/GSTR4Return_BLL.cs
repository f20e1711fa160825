/*
 * Reads GSTR 4 return data, and data for its JSON form, from the remote client for one assessee,
 * premise, financial year and month. Both methods retry after a socket error while the user
 * chooses Retry. Any other error stops them at once, and they return the DataSet created before
 * the loop.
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
    public partial class GSTR4Return_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Each method's parameter of the same name hides this field. The result field carries the
        /// retry choice from the socket handler to the while condition.
        /// </summary>
        private BrasatiaException.BrasatiaException webexception;
        private DialogResult result;
        public GSTR4Return_BLL()
            : base()
        {

        }

        /// <summary>
        /// Passes its four filters to Gstr4ReturnReader. Year and month come first here, while the
        /// JSON method takes the ids first.
        /// </summary>
        public DataSet GetDataGSTR4Return(int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = Gstr4ReturnReader.GetDataGSTR4Return(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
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
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, "GSTR 4 Return");
                    // A non-network error leaves the loop with break and does not touch the result
                    // field, so a value left by an earlier Retry cannot make the loop repeat.
                    break;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }

        /// <summary>
        /// ProcName is passed to Gstr4JsonReader unchanged along with the filters, and nothing here
        /// checks it. The ref webexception is replaced before use.
        /// </summary>
        public DataSet GSTReport_BLL_GetGSTR4Json(string ProcName, double AssesseeId, double PremiseId, int Fyear, int Month, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = Gstr4JsonReader.GSTReport_BLL_Get_GSTR4Json(remoteClient, ProcName, AssesseeId, PremiseId, Fyear, Month, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    // Retry sets OK, so the connection and query run again. Other answers show the
                    // restart message, and the loop repeats only if the answer is OK.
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
                    // A non-network error ends the loop here.
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, "GSTR4 Json");
                    break;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
    }
  
}
