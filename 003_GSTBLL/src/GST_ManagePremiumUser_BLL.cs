/*
 * Reads and saves a user's permission settings on the client database. Each call runs one connect,
 * call and close inside a do-while loop that shares the dResult field. A socket failure makes the
 * user retry, which repeats the attempt, or exit. Any other exception is reported with the
 * user-role message, and dResult is reset to the default DialogResult value.
 */
using System;
using GSTDALC;

using BrasatiaException;
using System.Windows.Forms;
using System.Data;
using System.Net.Sockets;

namespace GSTBLL
{
    public partial class GST_ManagePremiumUser_BLL : bll_UtilFunction
    {
        DialogResult dResult = new DialogResult();
        #region Function

        /// <summary>
        /// Although webex is passed by ref, it is replaced at once, so the caller's incoming value
        /// is not read. If no load completes, the DataSet from returnDataSet is returned.
        /// </summary>
        public DataSet LoadUserPermission(long global_UserId, ref BrasatiaException.BrasatiaException webex)
        {
            webex = ExceptionFactory.GetException();

            DataSet DttbLocal = ObjCommon1.returnDataSet();
            do
            {

                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjManagePremiumDB.LoadUserPermission(remoteClient, global_UserId, out webex);
                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    // A retry answer sets RETRY so the while test repeats the connect and load.
                    // Any other answer calls ExitApplication.
                    dResult = ObjCommon1.CallServerDownMsg();
                    if (dResult == (DialogResult)CommonConstants.BTN_RETRY)
                        dResult = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.USER_ROLE_ERR);
                    dResult = new DialogResult();
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return DttbLocal;
        }
        /// <summary>
        /// Forwards id, wgst, eway, staging and userID unchanged to the DALC. Result stays
        /// INSERT_FAIL when the save throws and is not retried.
        /// </summary>
        public bool SaveUserPermission(int id, int wgst, int eway, int staging, int userID, ref BrasatiaException.BrasatiaException webex)
        {
            webex = ExceptionFactory.GetException();

            bool Result = CommonConstants.INSERT_FAIL;

            do
            {
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);

                    Result = ObjManagePremiumDB.SaveUserPermission(remoteClient, id, wgst, eway, staging, userID, out webex);

                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    dResult = ObjCommon1.CallServerDownMsg();

                    if (dResult == (DialogResult)CommonConstants.BTN_RETRY)
                        dResult = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    // Reported with the user-role message, after which dResult is set to the
                    // default DialogResult value (None) before the while test.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.USER_ROLE_ERR);
                    dResult = new DialogResult();
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return Result;

       }
        #endregion
    }
}
