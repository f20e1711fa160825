/*
 * Fetches report data sets from the server by stored procedure name, for a financial year, month
 * and state code. GetDataSet_ByUSPName passes the caller's procedure name, and GetData_GSTR1 fixes
 * it to sproc_GetJsonData_GSTR1. Both use the same remote call inside the retry loop, where a
 * socket error prompts the user and Retry repeats the call. The USProcName property only stores a
 * name; neither method reads it.
 */
namespace GSTBLL
{
    using GSTDALC;
    using System;
    using System.Data;
    using System.Windows.Forms;

    public partial class Print_GSTR2AReport_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException webex;
        private DialogResult retval;
        private string USPName;

        public Print_GSTR2AReport_BLL()
        {
            DALCPrintGSTR2ABJObj = new Print_GSTR2ADataMaster("");
        }

        #region Proerpty
        public string USProcName
        {
            get{ return this.USPName; }
            set{ this.USPName = value; }
        }
        #endregion

        public DataSet GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, out BrasatiaException.BrasatiaException webexception)
        {
            // The result starts as an empty DataSet, so a cancelled or failed call returns an
            // empty set rather than null.
            DataSet dsRecord = new DataSet();
            // One exception object is created before the loop and passed by ref to every attempt,
            // so a retry sees whatever the earlier attempt wrote into it.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    dsRecord = remoteClient.GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, ref webexception);
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    retval = DALConnectionFailure();
                    if (retval == DialogResult.Cancel)
                    {
                        retval = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    // Non-socket errors go to the shared handler and end the loop with the empty
                    // DataSet.
                    DialogResult dgr = ClientInformation.ClsCommon.DALException(this, ex, "GetDataSet_ByUSPName");
                    retval = DialogResult.None;
                }
            }
            while (retval == DialogResult.Retry);

            return dsRecord;
        }

        public DataSet GetData_GSTR1(int Fyear, int Month, string StateCode, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsRecord = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    // The same remote method as above, with the procedure name fixed to
                    // sproc_GetJsonData_GSTR1.
                    dsRecord = remoteClient.GetDataSet_ByUSPName(Fyear, Month, "sproc_GetJsonData_GSTR1", StateCode, ref webexception);
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    retval = DALConnectionFailure();
                    if (retval == DialogResult.Cancel)
                    {
                        retval = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgr = ClientInformation.ClsCommon.DALException(this, ex, "GetData_GSTR1");
                    retval = DialogResult.None;
                }
            }
            while (retval == DialogResult.Retry);

            return dsRecord;
        }
    }
}
