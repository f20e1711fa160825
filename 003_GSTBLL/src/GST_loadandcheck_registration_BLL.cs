/*
 * Loads registration data for one assessee and premise from the client database inside a do-while
 * loop. The user is asked to retry or exit when the connection fails. The constructor passes the
 * new object to ObjInstanceCreation for setup. USProcName reads and writes a private name field
 * with no checks.
 */
using System.Net.Sockets;

using System;
using GSTEntity;
using GSTDALC;

using BrasatiaException;
using System.Windows.Forms;
using System.Data;

namespace GSTBLL
{
    public partial class GST_loadandcheck_registration_BLL : bll_UtilFunction
    {
        #region Variable Of All Dataset
        BrasatiaException.BrasatiaException webexcep;
        DialogResult dResult = new DialogResult();

        #endregion
        #region Variable Of Custom
        private string USProcedureName;

        #endregion
        #region Constructor
        /// <summary>
        /// Hands this new object to ObjInstanceCreation before any method of the instance runs.
        /// </summary>
        public GST_loadandcheck_registration_BLL()
        {
            ObjInstanceCreation.LcregistrationEntityInstance(this, "");
        }
        #endregion
        #region Property
        /// <summary>
        /// Plain access to USProcedureName; the setter stores any value, including null.
        /// </summary>
        public String USProcName
        {
            get { return USProcedureName; }
            set
            {
                USProcedureName = value;
            }
        }
        #endregion
        #region Function For Load Data
        /// <summary>
        /// Connects, fetches the registration data for the assessee and premise, and closes the
        /// connection. If no fetch completes, the DataSet from returnDataSet is returned.
        /// </summary>
        public DataSet loadandcheck_registrationGetData(long GSTAsseessId, long GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjloadCheck_registration_DB.GetData(remoteClient, GSTAsseessId, GSTPremiseId, out webexception);
                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    // A retry answer sets RETRY so the whole attempt runs again. Any other answer
                    // calls ExitApplication.
                    dResult = ObjCommon1.CallServerDownMsg();
                    if (dResult == (DialogResult)CommonConstants.BTN_RETRY)
                        dResult = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    // Reported with the premise-fill message, then dResult is set to
                    // DialogResult.None before continue reaches the while test.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.LC_PREMISE_FILL_ERR);
                    dResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return DttbLocal;

        }
        #endregion
    }
}
