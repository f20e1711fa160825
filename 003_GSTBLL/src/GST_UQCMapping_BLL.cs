/*
 * Business layer for UQC mapping rows. A caller fills Data_GST_UqcMapping, stages it into ObjEPC,
 * and queues ObjEPC in LstEPC. InsertGST_UQCMapping then serializes the queue and sends it through
 * GST_UQCMapping_DAL, clearing it only on success. The two read methods fetch DataSets through the
 * same DAL. Every remote call is bracketed by the two-argument GST_WebCnctn_WebConfigDB call
 * before it and the one-argument call after it. Each call runs in a loop that repeats only when
 * the user answers Retry to a socket error.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using BrasatiaException;
using GSTDALC;
using System.Data.Common;
using System.Data.Sql;
using System.Data.SqlClient;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_UQCMapping_BLL : bll_UtilFunction
    {
        #region ErrorHandeling

        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Answer from the last network-error dialog, used as the retry loops' exit test. It is
        /// written as this.result where a local bool hides it.
        /// </summary>
        DialogResult result;

        #endregion // End of usage variables

        public EntityPChild ObjEPC;
        /// <summary>
        /// Queue of staged rows sent by InsertGST_UQCMapping. It is cleared only after a successful
        /// insert.
        /// </summary>
        List<EntityPChild> LstEPC;
        /// <summary>
        /// Filled by the caller, then copied into ObjEPC by the staging method below.
        /// </summary>
        public GST_UqcMapping Data_GST_UqcMapping;

        public GST_UQCMapping_BLL()
        {
            LstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            Data_GST_UqcMapping = new GST_UqcMapping();
        }

        public void AddDataEntGST_1RHSNSummary_OutSup_ToObjEPC_Parent()
        {
            // The data layer's AddDataEntGST_GetDataForUQCMapping copies the mapping entity into
            // ObjEPC. The entity is then replaced, so the next row starts empty.
            DataEntGST_Selectd_UQCMapping_DAL.AddDataEntGST_GetDataForUQCMapping(ObjEPC, Data_GST_UqcMapping);
            Data_GST_UqcMapping = new GST_UqcMapping();
        }

        public void AddObjEPC_TolstEPC()
        {
            // Queues the current child and replaces it, so later staging goes to a new object.
            ObjClassArrayList_DAL.AddObjEPCToLstEPC(LstEPC, ObjEPC);
            ObjEPC = new EntityPChild();
        }

        /// <summary>
        /// Description:This method is used to InsertGST_UQCMapping
        /// </summary>
        public bool InsertGST_UQCMapping(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    this.result = System.Windows.Forms.DialogResult.None;
                    // Serialized again on every attempt, so a retry sends the same queued rows.
                    byte[] Bytes_XMlObjeEPCList = ObjClassArrayList_DAL.SerializedObject(LstEPC);
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    result = GST_UQCMapping_DAL.Insert(remoteClient, Bytes_XMlObjeEPCList, out webexception);
                    if (result)
                    {
                        // On a false result the rows stay queued and go out again with the next
                        // insert.
                        LstEPC.Clear();
                    }
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // A Retry answer keeps the do-while going. Any other answer shows the network
                    // error and lets the loop end.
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
                    // this.result is still None here, so the loop ends and false is returned.
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Insert);
                }
            } while (this.result == System.Windows.Forms.DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// Description:This method is used to Get getGST_UQCMappingList
        /// </summary>
        public DataSet GetGST_UQCMappingList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DS = new DataSet();
            // The parameter is ref, but the incoming object is replaced at once. Whatever the
            // caller passed in is discarded.
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    // Takes no filters; only the connection and the out exception are passed.
                    DS = GST_UQCMapping_DAL.GetGST_UQCMappingList(remoteClient, out webexception);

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

        /// <summary>
        /// Description:This method is used to Get GST_GetDataForUQCMapping
        /// </summary>
        public DataSet GetGST_GetDataForUQCMapping(ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts empty, so a failed read returns a DataSet with no tables.
            DataSet DS = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    // Follows the same loop as GetGST_UQCMappingList, but reads through
                    // GST_GetDataForUQCMapping.
                    DS = GST_UQCMapping_DAL.GST_GetDataForUQCMapping(remoteClient, out webexception);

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
