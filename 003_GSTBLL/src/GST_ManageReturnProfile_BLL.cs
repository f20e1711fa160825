/*
 * Stores manage-return-profile records and reads them back by assessee, premise and year. AddGST
 * copies DataGST_ManageReturnProfile into the current container and replaces the field with a new
 * object. AddGSTRecord appends that container to lstEPC and starts a new one.
 * InsertGST_ManageReturnProfile serializes the list, saves it, and clears it only on success. Both
 * database methods repeat the whole attempt when the user chooses retry after a socket failure.
 */
using System;
using GSTEntity;

using BrasatiaException;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;

namespace GSTBLL
{
    public partial class GST_ManageReturnProfile_BLL : bll_UtilFunction
    {
        #region VariableDeclaration
        BrasatiaException.BrasatiaException webexcep;
        DialogResult dResult = new DialogResult();

        /// <summary>
        /// Batch of containers sent by InsertGST_ManageReturnProfile. Entries stay here until a
        /// save succeeds.
        /// </summary>
        List<EntityPChild> lstEPC = new List<EntityPChild>();
        EntityPChild ObjEPC = new EntityPChild();

        /// <summary>
        /// Callers fill this before AddGST. It is replaced with a new object after each add.
        /// </summary>
        public GST_ManageReturnProfile DataGST_ManageReturnProfile = new GST_ManageReturnProfile();
        #endregion

        #region Function-----------------------------------------------------------------------ManageReturnProfile Function Started
       
        /// <summary>
        /// Fills only the current container. Nothing reaches lstEPC until AddGSTRecord runs.
        /// </summary>
        public void AddGST()
        {
            ObjCommon1.addDataEntDataToObjEPC(ObjEPC, DataGST_ManageReturnProfile);
            DataGST_ManageReturnProfile = ManageReturnProfileFactory.Create_ManageReturnPtofile();
        }

        /// <summary>
        /// Appends the current container to the batch and points ObjEPC at a new instance for the
        /// next profile.
        /// </summary>
        public void AddGSTRecord()
        {           
            ListAppender.Add(lstEPC, ObjEPC);
            ObjEPC = ObjCommon1.CreateNewInstanceObjEPC();
        }

     
        //Serialize LstEPC and call Biz Function via DALC
        public bool InsertGST_ManageReturnProfile(out BrasatiaException.BrasatiaException webexception)
        {
            // Keeps INSERT_FAIL when the save throws and is not retried.
            bool Result = CommonConstants.INSERT_FAIL;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    // Serialized again on each attempt, so a retry sends the same entries.
                    byte[] lst = ObjCommon.serialize(lstEPC);
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    Result = ObjManage_DB.SaveDataToManageReturnProfile(remoteClient, lst, out webexception);
                    if (Result)
                    {
                        // Clearing after success prevents a later insert from resending these
                        // profiles.
                        lstEPC.Clear();
                    }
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
                    // Reported with the master-save message, and dResult is set to the default
                    // DialogResult value (None) before the while test.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.GST_MASTER_SAVE_ERR);
                    dResult = new DialogResult();
                    continue;
                }
                break;
            } while (dResult == (DialogResult)CommonConstants.RETRY);
            return Result;
        }
        /// <summary>
        /// Fetches profile data for the assessee, premise and year. If no fetch completes, the
        /// DataSet from returnDataSet is returned.
        /// </summary>
        public DataSet GetData_ManageReturnProfile(long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjManageDataDLC.GetDataManage(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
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
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.LOAD_DATA_ERR);
                    dResult = new DialogResult();
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return DttbLocal;
        }


        #endregion

    };
}
