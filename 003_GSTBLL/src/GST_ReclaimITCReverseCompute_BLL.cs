/*
 * Collects reclaim ITC reverse-compute records into a list of EntityPChild objects, sends the
 * serialized list to the data layer for insert or update, and reads stored rows back for one
 * assessee, premise, year and month. Records are built one at a time in
 * Data_GST_ReclaimITCReverseCompute and moved into the list by AddDataToParent. Insert and Update
 * read the same list and neither clears it. Each data call refreshes the client database with
 * Dm_UpdateClientDatabase and commits after the call. On a socket error the user can retry, or the
 * application exits.
 */
using System;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
using GST_Extention.Method;
using System.Collections.Generic;
using GSTEntity;
using GSTDALC;
using GSTUtility;


namespace GSTBLL
{

    public partial class GST_ReclaimITCReverseCompute_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException webexception;

        public EntityPChild ObjEPC;

        /// <summary>
        /// Holds the pending records for Insert and Update. Both serialize the whole list on every
        /// call, and no method in this class clears it.
        /// </summary>
        List<EntityPChild> lstEntityChildAnx;

        public GST_ReclaimITCReverseCompute Data_GST_ReclaimITCReverseCompute;
        public GST_ReclaimITCReverseCompute_BLL()
        {
            lstEntityChildAnx = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            Data_GST_ReclaimITCReverseCompute = new GST_ReclaimITCReverseCompute();
        }

        /// <summary>
        /// Shared by all the retry loops in this class. It is set to Yes only when the user picks
        /// Retry after a socket error.
        /// </summary>
        DialogResult dr;

        /// <summary>
        /// Does both steps in one call: attaches the current record to the current child, then
        /// appends that child to the list. Both objects are then replaced, so the next values the
        /// caller fills go into a new record and a new child.
        /// </summary>
        public void AddDataToParent()
        {
            GSTCommonMethod.GetEntityPChild(ObjEPC, Data_GST_ReclaimITCReverseCompute);            
            Data_GST_ReclaimITCReverseCompute = new GST_ReclaimITCReverseCompute();
            GSTCommonMethod.AddToList(lstEntityChildAnx, ObjEPC);
            ObjEPC = new EntityPChild();
        }

       

        #region INSERT

        /// <summary>
        /// Serializes the list and inserts it in one call. On a socket error, Retry repeats the
        /// attempt from serialization. Any other exception is reported and breaks out of the loop
        /// with result false.
        /// </summary>
        public bool InsertGST_ReclaimITCReverseCompute(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] bytedata = GSTCommonMethod.ObjectToByteArray(lstEntityChildAnx);
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    result = GST_ReclaimITCReverseCompute_DALC.GST_ReclaimITCReverseCompute_Insert(remoteClient, bytedata, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    break;
                }
            }
            while (dr == DialogResult.Yes);
            return result;
        }


        /// <summary>
        /// Same flow as the insert, but the same list goes to the update call, so the caller fills
        /// the list in the same way before updating.
        /// </summary>
        public bool UpdateGST_ReclaimITCReverseCompute(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] bytedata = GSTCommonMethod.ObjectToByteArray(lstEntityChildAnx);
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    result = GST_ReclaimITCReverseCompute_DALC.GST_ReclaimITCReverseCompute_Update(remoteClient, bytedata, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    break;
                }
            }
            while (dr == DialogResult.Yes);
            return result;
        }

        #endregion

        #region GET


        /// <summary>
        /// Returns the data set from the select call, or the empty DataSet created here if an
        /// exception ends the loop before it is assigned.
        /// </summary>
        public DataSet GetGST_ReclaimITCReverseCompute(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);

                    ds = GST_ReclaimITCReverseCompute_DALC.GST_ReclaimITCReverseCompute_Select(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, out webexception);

                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    break;
                }
            }
            while (dr == DialogResult.Yes);
            return ds;
        }

        #endregion        
    }
}
