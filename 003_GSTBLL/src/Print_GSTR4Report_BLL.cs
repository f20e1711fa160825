/*
 * Fetches the GSTR4 print data set from the server through the shared retry loop, filtered by
 * financial year, month, state, assessee, premise and master type.
 */
namespace GSTBLL
{
    using GSTDALC;
    using System;
    using System.Data;
    using System.Windows.Forms;

    public partial class Print_GSTR4Report_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException webex;
        private DialogResult retval;
        private string USPName;

        public Print_GSTR4Report_BLL()
        {
            DALCPrintGSTR4Obj = new Print_GSTR4DataMaster("");
        }

        #region Proerpty
        public string USProcName
        {
            get{ return this.USPName; }
            set{ this.USPName = value; }
        }
        #endregion

        public DataSet GetData_GSTR4(int Fyear, int Month, string StateCode, long AssesseeId, long PremiseId, int args_MasterType, out BrasatiaException.BrasatiaException webexception)
        {
            // An empty DataSet is returned if the user cancels or a non-socket error ends the
            // loop.
            DataSet dsRecord = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    // The procedure name is fixed as sproc_GetJsonData_GSTR1 and passed to the R4
                    // remote method; USProcName is not consulted.
                    dsRecord = remoteClient.Print_GSTR4Report_DALC_GetDataPrint_GSTReportR4_GetDataSet_ByUSPName(Fyear, Month, "sproc_GetJsonData_GSTR1", StateCode, AssesseeId, PremiseId, args_MasterType, ref webexception);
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
                    DialogResult dgr = ClientInformation.ClsCommon.DALException(this, ex, "GetData_GSTR4");
                    retval = DialogResult.None;
                }
            }
            while (retval == DialogResult.Retry);

            return dsRecord;
        }
    }
}
