/*
 * Fetches the R2R2A report data set for one assessee, premise, financial year and month through
 * the data layer, using a loop that can retry after socket errors.
 */
using System;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
using GST_Extention.Method;
using GSTEntity;
using GSTDALC;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_R2R2A_Report_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException webexception;

        public GST_R2R2A_Report_BLL()
        { }

        DialogResult dr;

        /// <summary>
        /// Returns the data set from R2R2A_Data_Bind, or the empty DataSet created here if an error
        /// ends the loop first. A socket error asks the user whether to retry, and Retry repeats
        /// the whole attempt. Any other exception is reported and dr is set to None, which fails
        /// the loop test and stops the loop.
        /// </summary>
        public DataSet Get_ds_R2R2A_Data_FromDb_Bl(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);

                    ds = GST_R2R2A_Report_DALC.R2R2A_Data_Bind(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);

                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);

            return ds;
        }
    }
}
