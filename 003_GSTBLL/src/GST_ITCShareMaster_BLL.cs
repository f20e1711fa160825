/*
 * Gathers ITC share master records and item-wise purchase register records into one list of
 * EntityPChild containers, sends that list in serialized form to the client database, and reads
 * the ITC party list for a period. Each Add method does four things: it copies its data entity
 * into ObjEPC, appends ObjEPC to lstEPC, and replaces both the container and the data entity with
 * new instances. Callers therefore fill a public data field, call the matching Add method, repeat,
 * and finish with InsertITCShareMaster. Both network methods use a do-while retry loop driven by
 * the dResultMcount field.
 */
using System.Net.Sockets;
using GSTEntity;

using BrasatiaException;
using System;
using GSTDALC;
using GSTBLL;
using System.Windows.Forms;
using System.Data;
using System.Collections.Generic;

namespace GSTBLL
{
    public partial class GST_ITCShareMaster_BLL : bll_UtilFunction
    {
        #region VariableDeclaration
        BrasatiaException.BrasatiaException webexcepMcount;
        DialogResult dResultMcount = new DialogResult();
        List<EntityPChild> lstEPC = new List<EntityPChild>();
        EntityPChild ObjEPC = new EntityPChild();
        /// <summary>
        /// Callers fill this object before AddITCShareMaster. It is replaced after each add, so a
        /// reference taken before the call no longer points at the field.
        /// </summary>
        public GST_ITCShareMaster Data_GST_ITCShareMaster = new GST_ITCShareMaster();
        /// <summary>
        /// Filled before AddPurchaseData. Its entries go into the same lstEPC as the ITC share
        /// master records, so one insert sends both kinds together.
        /// </summary>
        public GST_2itemwisepurchaseregister Data_GST_2itemwisepurchaseregister = new GST_2itemwisepurchaseregister();
        #endregion

        #region Function-----------------------------------------------------------------------ITCShareMaster Function Started
        /// <summary>
        /// Each call produces one list entry holding a single share master record. Afterwards the
        /// fresh ObjEPC and the new data entity hold nothing of this record for the next add.
        /// </summary>
        public void AddITCShareMaster()
        {
            ObjCommon1.addDataEntDataToObjEPC(ObjEPC, Data_GST_ITCShareMaster);
            ListAppender.Add(lstEPC, ObjEPC);
            ObjEPC = ObjCommon1.CreateNewInstanceObjEPC();
            Data_GST_ITCShareMaster = ItcShareMasterFactory.CreateObjItcsharemaster();
        }
        public void AddPurchaseData()
        {
            ObjCommon1.addDataEntDataToObjEPC(ObjEPC, Data_GST_2itemwisepurchaseregister);
            ListAppender.Add(lstEPC, ObjEPC);
            ObjEPC = ObjCommon1.CreateNewInstanceObjEPC();
            Data_GST_2itemwisepurchaseregister = ItemwisePurchaseFactory.Createobjpurchasedata();
        }
        /// <summary>
        /// Connects to the client database, fetches the party list for the assessee, premise, year
        /// and month, and closes the connection. If no fetch completes, the DataSet from
        /// returnDataSet is returned.
        /// </summary>
        public DataSet GetITCPartyList(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);

                    DttbLocal = ObjloadCheckBLL.GetItcParty(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    // On a socket failure the user is asked whether to retry. Choosing retry sets
                    // dResultMcount to RETRY, so the while test reruns the whole connect-and-fetch
                    // attempt. Any other answer calls ExitApplication.
                    dResultMcount = ObjCommon1.CallServerDownMsg();
                    if (dResultMcount == (DialogResult)CommonConstants.BTN_RETRY)
                        dResultMcount = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    // Other errors are reported with the retrieval message. A BTN_RETRY answer
                    // sets RETRY and repeats the attempt; any other answer leaves the loop with
                    // the current DttbLocal.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.DATA_RTRV_ERR);
                    if (DrExRtry != (DialogResult)CommonConstants.BTN_RETRY)
                        break;
                    dResultMcount = (DialogResult)CommonConstants.RETRY;
                    continue;
                }
                // Every path either breaks or assigns dResultMcount before continue. A RETRY value
                // left in the field by an earlier call therefore cannot repeat a successful
                // attempt.
                break;
            }
            while (dResultMcount == (DialogResult)CommonConstants.RETRY);
            return DttbLocal;
        }

        #endregion
        #region InsertITCShareMaster
        public bool InsertITCShareMaster(out BrasatiaException.BrasatiaException webexception)
        {


            // Keeps INSERT_FAIL when the save throws and is not retried.
            bool Result = CommonConstants.INSERT_FAIL;
            webexception = ExceptionFactory.GetException();

            do
            {
                try
                {

                    // The list is serialized on every attempt. It is cleared only after a
                    // successful save, so a retry resends the same entries.
                    byte[] lst = ObjCommon.serialize(lstEPC);
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    Result = ObjloadCheckBLL.SaveItcSharemasterDetail(remoteClient, lst, out webexception);
                    if (Result)
                    {
                        // Emptying the batch after success stops a later insert from sending these
                        // records again. On failure they stay for another try.
                        lstEPC.Clear();
                    }
                    ObjCommonDb.CloseConnection(remoteClient);

                }

                catch (SocketException sockEx)
                {
                    dResultMcount = ObjCommon1.CallServerDownMsg();

                    if (dResultMcount == (DialogResult)CommonConstants.BTN_RETRY)
                        dResultMcount = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.DATA_INSRT_ERR);
                    if (DrExRtry != (DialogResult)CommonConstants.BTN_RETRY)
                        break;
                    dResultMcount = (DialogResult)CommonConstants.RETRY;
                    continue;
                }
                break;
            }
            while (dResultMcount == (DialogResult)CommonConstants.RETRY);
            return Result;
        }
        #endregion
    }
}
