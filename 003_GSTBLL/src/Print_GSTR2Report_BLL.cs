/*
 * Fetches data sets for the GSTR2 print from the server, filtered by financial year, month, state,
 * assessee, premise and master type. GetDataSet_ByUSPName runs the procedure the caller names, and
 * GetData_GSTR2 runs sproc_GetJsonData_GSTR2 through the same remote method. Both use the shared
 * retry loop: a socket error lets the user retry, and any other error goes to the common handler
 * and ends the call.
 */
namespace GSTBLL
{
    using GSTDALC;
    using System;
    using System.Data;
    using System.Windows.Forms;

    public partial class Print_GSTR2Report_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException webex;
        private DialogResult retval;
        private string USPName;

        public Print_GSTR2Report_BLL()
        {
            GSTR2RptDataMaster obj = new GSTR2RptDataMaster("");
            DALCPrintGSTR2BJObj = obj;
        }

        #region Proerpty
        public string USProcName
        {
            get { return this.USPName; }
            set { this.USPName = value; }
        }
        #endregion

        public DataSet GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, int args_MasterType, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts empty, so a failed or cancelled call still returns a non-null DataSet.
            DataSet dsRecord = new DataSet();
            // The single exception object is passed by ref to every attempt, so after retries it
            // holds whatever the last attempt left.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    // All filters go straight to the server; nothing here checks the IDs or the
                    // master type.
                    dsRecord = remoteClient.Print_GSTR2Report_DALC_GetDataPrint_GSTReportR2_GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, args_MasterType, ref webexception);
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
                    DialogResult dgr = ClientInformation.ClsCommon.DALException(this, ex, "GetDataSet_ByUSPName");
                    retval = DialogResult.None;
                }
            }
            while (retval == DialogResult.Retry);

            return dsRecord;
        }

        public DataSet GetData_GSTR2(int Fyear, int Month, string StateCode, long AssesseeId, long PremiseId, int args_MasterType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsRecord = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    // Identical to GetDataSet_ByUSPName except that the procedure name is fixed.
                    dsRecord = remoteClient.Print_GSTR2Report_DALC_GetDataPrint_GSTReportR2_GetDataSet_ByUSPName(Fyear, Month, "sproc_GetJsonData_GSTR2", StateCode, AssesseeId, PremiseId, args_MasterType, ref webexception);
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
                    DialogResult dgr = ClientInformation.ClsCommon.DALException(this, ex, "GetData_GSTR2");
                    retval = DialogResult.None;
                }
            }
            while (retval == DialogResult.Retry);

            return dsRecord;
        }
    }
}
