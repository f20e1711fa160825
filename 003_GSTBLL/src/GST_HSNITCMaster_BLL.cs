/*
 * Collects HSN and ITC master rows or item-wise purchase-register rows into a queue, saves the
 * queue in one call, and reads HSN/ITC details back. HSN rows use two steps: AddHSNITCMaster
 * attaches the entity to ObjEPC, then AddHSTITCList queues ObjEPC in lstEPC. AddPurchaseData does
 * both steps in one call. InsertHSNITCMaster serializes lstEPC into a byte buffer for the DAL and
 * clears the queue only on success. Both database methods retry a SocketException while the dr
 * field equals Yes.
 */
using System;
using System.Collections.Generic;

using GSTEntity;
using GSTDALC;
using BrasatiaException;
using System.Windows.Forms;
using System.Data;

namespace GSTBLL
{
    public partial class GST_HSNITCMaster_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Shared by both retry loops, and it keeps its value between calls.
        /// </summary>
        DialogResult dr;
        /// <summary>
        /// Queued parent records. Both the HSN/ITC path and the purchase path add to this one list,
        /// so a single insert sends whatever mix is queued.
        /// </summary>
        List<EntityPChild> lstEPC;
        EntityPChild ObjEPC;
        public GST_HSNITCMaster Data_GST_HSNITCMaster;
        public GST_2itemwisepurchaseregister Data_GST_2itemwisepurchaseregister;

        public GST_HSNITCMaster_BLL()
        {
            Data_GST_HSNITCMaster = new GST_HSNITCMaster();
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            Data_GST_2itemwisepurchaseregister = new GST_2itemwisepurchaseregister();
        }

        /// <summary>
        /// Attaches the filled HSN/ITC entity to the current parent record. AddHSTITCList must
        /// follow before the record is queued.
        /// </summary>
        public void AddHSNITCMaster()
        {
            Adduitech.addSubObjToParentEntityObj(ObjEPC, Data_GST_HSNITCMaster);
            Data_GST_HSNITCMaster = new GST_HSNITCMaster();
        }

        public void AddHSTITCList()
        {
            List_Uitech.addEntityPChildInList(lstEPC, ObjEPC);
            ObjEPC = Entityprocess.GetNewEnityPchild();
        }
        /// <summary>
        /// Attaches, queues and resets in one step. Both ObjEPC and the purchase entity are
        /// replaced with new instances afterwards.
        /// </summary>
        public void AddPurchaseData()
        {
            Adduitech.addSubObjToParentEntityObj(ObjEPC, Data_GST_2itemwisepurchaseregister);
            List_Uitech.addEntityPChildInList(lstEPC, ObjEPC);
            ObjEPC = Entityprocess.GetNewEnityPchild();
            Data_GST_2itemwisepurchaseregister = new GST_2itemwisepurchaseregister();
        }

        /// <summary>
        /// Returns the DAL's status, or false if an exception ends the loop. The queue survives a
        /// false status.
        /// </summary>
        public bool InsertHSNITCMaster(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    byte[] buffer = Multiplicites.GetByteWith1PlusNchildMultiple(lstEPC);
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    status = GST_HSNITCMaster_DAL.InsertHSNITCMaster(remoteClient, buffer, out webexception);
                    if (status)
                    {
                        lstEPC.Clear();
                    }
                    Databaseprocess.commitAllDB(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dr = ShowInformation.ShowWebServiceErr(this);
                    if (dr == System.Windows.Forms.DialogResult.Retry)
                    {
                        dr = System.Windows.Forms.DialogResult.Yes;
                    }
                    else
                    {
                        Databaseprocess.ShowTransactionBll(this);
                    }
                }
                catch (Exception exGenaral)
                {
                    // Resetting dr to None stops the loop. Otherwise a Yes left by an earlier
                    // socket retry would run the failed insert again.
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_HSNITCMaster_BLL.cs-InsertHSNITCMaster-L-83");
                    dr = System.Windows.Forms.DialogResult.None;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return status;

        }

        /// <summary>
        /// Fyear is passed before MonthId, which is the reverse of the order the filing-step
        /// getters use.
        /// </summary>
        public DataSet GetHSNITCList(long AssesseeId,long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_HSNITCMaster_DAL.GetHSNITCDetails(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    Databaseprocess.commitAllDB(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dr = ShowInformation.ShowWebServiceErr(this);
                    if (dr == System.Windows.Forms.DialogResult.Retry)
                    {
                        dr = System.Windows.Forms.DialogResult.Yes;
                    }
                    else
                    {
                        Databaseprocess.ShowTransactionBll(this);
                    }
                }
                catch (Exception exGenaral)
                {
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_HSNITCMaster_BLL.cs-GetOpeningStockDetails-L-74");
                    // As in the insert, the reset keeps a stale Yes in dr from repeating the call.
                    dr = System.Windows.Forms.DialogResult.None;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }
    }
}
