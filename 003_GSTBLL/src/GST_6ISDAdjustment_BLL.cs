/*
 * Batches ISD adjustment records, writes them in one serialized call, and reads a month's
 * adjustment data back as a DataSet. The caller fills Data, calls AddRecord once per record, then
 * calls Insert. AddRecord wraps Data in a new childentity and pushes it into lstEntity, and Insert
 * serializes lstEntity and clears it once the DAL reports success. Both database methods repeat
 * their attempt while the shared DR field is Retry after a socket error.
 */
using System;
using System.Collections.Generic;

using System.Data;
using BrasatiaException;
using System.Security.Cryptography;
using System.Windows.Forms;
using System.Net.Sockets;


using GSTDALC;
using GSTUtility;
using GSTEntity;

namespace GSTBLL
{
    public partial class GST_6ISDAdjustment_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException exception_Class;
        /// <summary>
        /// Result of the last error dialog; the retry loops repeat only while it is Retry.
        /// </summary>
        private DialogResult DR;

        /// <summary>
        /// The batch grows with each AddRecord call and is cleared after a successful Insert.
        /// </summary>
        List<EntityPChild> lstEntity = new List<EntityPChild>();

        public GST_6ISDAdjustment Data;
        EntityPChild childentity = new EntityPChild();


        public GST_6ISDAdjustment_BLL()
        {
            Data = new GST_6ISDAdjustment();
            childentity = new EntityPChild();
            lstEntity = new List<EntityPChild>();
        }

        /// <summary>
        /// Each record gets its own childentity holding one Data object. Data is replaced before
        /// the group is pushed and childentity after it, so the caller's next writes never reach an
        /// object already in the batch.
        /// </summary>
        public void AddRecord()
        {

            routine_AddEntity(childentity, Data);
            Data = new GST_6ISDAdjustment();
            routine_AddEntity(lstEntity, childentity);
            childentity = new EntityPChild();

        }

        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();


            do
            {
                try
                {

                    byte[] data = GSTEntity.bll_GSTclsOLEHandler.ConvertObjectToBytes(lstEntity);
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    flag = GSTdalc_6IsdAdjustment.Insert6ISdADJ(remoteClient, data, out webexception);
                    // Clearing only on success keeps the records for a retry or a later Insert
                    // after a failure, and after a success the same records are not sent again.
                    if (flag)
                    {
                        lstEntity.Clear();
                    }
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return flag; } else { routine_Log(this); } continue; }

                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = System.Windows.Forms.DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);
            return flag;
        }

        public DataSet GetCurrentMonthData(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts empty, so an ignored socket error or a general exception returns an empty
            // DataSet.
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {

                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);

                    dstmp = GSTdalc_6IsdAdjustment.GetCurrentMonthData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    close_Connection(remoteClient);

                }


                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return dstmp; } else { routine_Log(this); } continue; }


                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = System.Windows.Forms.DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);
            return dstmp;
        }
    }

}
