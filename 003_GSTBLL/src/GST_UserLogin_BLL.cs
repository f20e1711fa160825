/*
 * Business layer for user logins. AddUserLogin stages DataGST_UserLogin into a child record and
 * queues it in one step. Insert sends the serialized queue to GST_UserLogin_DAL and clears it only
 * on success. GetData reads all users back as a DataSet. Both remote calls prepare remoteClient
 * with ClientDBName first and make the one-argument call afterward. They repeat only when the user
 * answers Retry to a socket error.
 */
using System;
using System.Collections.Generic;
using GSTEntity;
using System.Data;
using BrasatiaException;
using GSTUtility;
using GSTDALC;
using System.Windows.Forms;
using System.Data.Common;
using System.Data.SqlClient;
using System.Net.Sockets;

namespace GSTBLL
{
    public partial class GST_UserLogin_BLL : bll_UtilFunction
    {
        #region ErrorHandeling
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Answer from the last network-error dialog. It is written as this.result in Insert, where
        /// a local bool hides it.
        /// </summary>
        DialogResult result;


        #endregion // End of usage variables
        /// <summary>
        /// Queue for Insert. Rows stay in it after a failed send and go out again with the next
        /// call.
        /// </summary>
        List<EntityPChild> lstEPC;
        EntityPChild ObjEPC;
        /// <summary>
        /// Filled by the caller, then copied and replaced by AddUserLogin.
        /// </summary>
        public GST_UserLogin DataGST_UserLogin;
        public GST_UserLogin_BLL()
        {
            DataGST_UserLogin = new GST_UserLogin();
            ObjEPC = new EntityPChild();
            lstEPC = new List<EntityPChild>();
        }

        /// <summary>
        /// Description:This method is used to Addd GST_UserLogin Details To List
        /// </summary>
        public void AddUserLogin()
        {

            // The entity is copied into ObjEPC and queued before either object is replaced.
            // Replacing the entity first would stage a blank record.
            GST_UserLogin_DAL.AddDataEntGST_UserLogin(ObjEPC, DataGST_UserLogin);
            ObjClassArrayList_DAL.AddObjEPCToLstEPC(lstEPC, ObjEPC);
            DataGST_UserLogin = new GST_UserLogin();
            ObjEPC = new EntityPChild();
        }

        /// <summary>
        /// Description:This method is used to Insert User
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            // Local outcome that hides the dialog field. It stays false if the insert throws.
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    this.result = System.Windows.Forms.DialogResult.None;
                    // The whole queue is serialized on each attempt, so a retry resends the same
                    // logins.
                    byte[] Bytes_XMlObjeEPCList = ObjClassArrayList_DAL.SerializedObject(lstEPC);
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    result = GST_UserLogin_DAL.Insert(remoteClient, Bytes_XMlObjeEPCList, out webexception);
                    if (result)
                    {
                        // Only a successful insert empties the queue.
                        lstEPC.Clear();
                    }
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    this.result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (this.result == System.Windows.Forms.DialogResult.Retry)
                    {
                        this.result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // No retry for other exceptions: this.result is still None, so the loop ends
                    // and false is returned.
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Insert);
                }
            } while (this.result == System.Windows.Forms.DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// Description:This method is used to Getting Details of All User
        /// </summary>
        public DataSet GetData(out BrasatiaException.BrasatiaException webexception)
        {

            // Starts as null, so a failed read returns null rather than an empty DataSet.
            DataSet DS = null;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {

                try
                {
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    // Takes no filter and returns every user row the data layer gives back.
                    DS = GST_UserLogin_DAL.GetData(remoteClient, out webexception);
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);
                }
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return DS;
        }



    }
}
