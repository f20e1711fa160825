/*
 * Batches ISD document-detail records, writes them in one serialized call, and reads a month's
 * document details as a DataSet. The caller fills Data, calls AddRecord once per record, then
 * calls Insert; lstEntity is cleared only when the DAL reports success. Insert sends the bytes
 * through GSTdalc_6IsdAdjustment.Insert6ISdADJ, the same call that GST_6ISDAdjustment_BLL.Insert
 * uses, while GetDocData reads through GSTdalc_6IsddocDetailsalc. Both methods repeat their
 * attempt while DR is Retry after a socket error.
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
    public partial class GST_6IsdDocDetails_BLL : bll_UtilFunction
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
        public GST_6isddocdetails Data;
        EntityPChild childentity = new EntityPChild();


        public GST_6IsdDocDetails_BLL()
        {
            Data = new GST_6isddocdetails();
            childentity = new EntityPChild();
            lstEntity = new List<EntityPChild>();
        }

        /// <summary>
        /// Each record gets its own childentity holding one Data object. Both are replaced around
        /// the push, so the caller's next writes never reach an object already in the batch.
        /// </summary>
        public void AddRecord()
        {

            routine_AddEntity(childentity, Data);
            Data = new GST_6isddocdetails();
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
                    // Despite its adjustment name, this receiver sends the batch to the
                    // doc-details insert, not to GST_6ISDAdjustment_BLL's call.
                    flag = GSTdalc_6IsdAdjustment.Insert6ISdADJ(remoteClient, data, out webexception);
                    // Clearing only on success keeps the batch for a retry or a later Insert after
                    // a failure, and keeps a sent batch from being sent again.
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

        public DataSet GetDocData(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts empty, so an ignored socket error or a general exception returns an empty
            // DataSet rather than null.
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {

                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);

                    dstmp = GSTdalc_6IsddocDetailsalc.GetCurrentMonthData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, out webexception);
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
