/*
 * Reads master data for one assessee and premise from the client database as a DataSet.
 * GetMasterData selects ClientDBName on remoteClient, calls TallyMasterDataReader and then closes
 * the connection. It repeats only while the shared Response field holds Retry after a socket-error
 * prompt.
 */
using System;
using GSTEntity;
using BrasatiaException;
using GSTDALC;
using System.Windows.Forms;
using System.Data;
using Services;
namespace GSTBLL
{
    public partial class ImportTallyData_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException webex;
        /// <summary>
        /// Last retry-prompt answer: Cancel is stored as Abort so the loop in GetMasterData stops,
        /// and any other answer also calls CallApplicationClose.
        /// </summary>
        System.Windows.Forms.DialogResult Response;       
        public ImportTallyData_BLL()
        {
          
        }

        /// <summary>
        /// Ids arrive as double and are passed unchanged; on failure the empty dataset is
        /// returned and errors are shown, not rethrown.
        /// </summary>
        public DataSet GetMasterData(double Assesseeid,double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = EmptyDataSetFactory.CreateDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    ds = TallyMasterDataReader.GetMasterData(remoteClient, Assesseeid,PremiseId,ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    Response = RetryPromptService.ShowRetryPrompt(this);
                    if (Response == DialogResult.Cancel)
                    {
                        Response = System.Windows.Forms.DialogResult.Abort;
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaGST");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return ds;

        }
        
    }
}
