/*
 * Gathers business-detail records into a public list and sends them to the data layer as one
 * serialized batch, and also loads or deletes business details by assessee and premise.
 * AddGST_businessdetail attaches DataGst_businessdetails to ObjEPC, and AddbusinessdetailRecord
 * moves ObjEPC into businessdetailList. InsertHSNDATAlist then serializes that list and passes it
 * to objDACBussiness_details.InsertBussiness_details. Each data method connects remoteClient,
 * calls the data layer and disconnects inside a loop that repeats only when a socket failure is
 * answered with Yes.
 */
using GSTEntity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
namespace GSTBLL
{
    public partial class gst_businessdetail_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException _exception;
        /// <summary>
        /// Assigned by each catch before the while test reads it, so it cannot carry a retry over
        /// from another call.
        /// </summary>
        System.Windows.Forms.DialogResult Result;

        /// <summary>
        /// Public and never cleared in this class, so records stay in it after an insert until a
        /// caller removes them.
        /// </summary>
        public List<EntityPChild> businessdetailList;
        private EntityPChild ObjEPC;

        public gst_businessdetail DataGst_businessdetails;

        public gst_businessdetail_BLL()
        {
            businessdetailList = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGst_businessdetails = new gst_businessdetail();
        }
        public void AddGST_businessdetail()
        {
            bll_Util.AddObjectToParentEPC(ObjEPC, DataGst_businessdetails);
            // A new entity is assigned so the following record is written into a new object rather
            // than the attached one.
            DataGst_businessdetails = new gst_businessdetail();

        }
        public void AddbusinessdetailRecord()
        {
            bll_Util.AddObjectEPC_To_EPCCollection(businessdetailList, ObjEPC);
            // Starting a new ObjEPC keeps the batched record apart from the next one being built.
            ObjEPC = new EntityPChild();
        }
        public Boolean InsertHSNDATAlist(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            // Set before the loop so the out parameter is assigned even when the data call throws
            // first.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serializing before Connect means a serialization error is reported by the
                    // general catch with no connection opened.
                    byte[] byteArray = bll_Util.ObjectToByteArray(businessdetailList);
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACBussiness_details.InsertBussiness_details(remoteClient, byteArray, out webexception);
                    // businessdetailList is not cleared after this insert, so calling the method
                    // again resends every record still in it.
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    // Yes becomes Retry, and the batch is serialized and sent again. Other answers
                    // call ExitToApplication.
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.InsertMsg);
                    // None ends the loop, so a non-network error is reported once and false is
                    // returned.
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        public DataSet GetDataBusinessDetailslist(Double Assesseeid, Double PremiseId, out BrasatiaException.BrasatiaException webexception)

        {
            // An empty DataSet is returned if no attempt succeeds.
            DataSet Result1 = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    // Only the assessee and premise ids select the rows, and both go through
                    // unchanged.
                    Result1 = objDACBussiness_details.GetBussiness_details(remoteClient, Assesseeid, PremiseId, out webexception);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DataLoadMsg);
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }

        /// <summary>
        /// Deletes business details for one assessee and premise through the same retry pattern. It
        /// returns false unless the data layer reports success.
        /// </summary>
        public Boolean DeleteBusinessDetails(double AsseesseID, double PremiseID, out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACBussiness_details.DeleteBusinessDetails(remoteClient, AsseesseID, PremiseID, out webexception);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DeleteMsg);
                    // A general error stops the loop with Result1 still false, so the delete is
                    // attempted again only after a socket failure answered with Yes.
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
    }
}
