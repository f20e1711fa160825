/*
 * Stages intermediate ITC received rows and exchanges them with the server through the db
 * accessor. A caller fills DataGST_2Intermediate4ITCReceived and calls AddGST_2IntermediateTable,
 * which passes it with the pending child to entity.ConvertToEntity. The caller then calls
 * AddIntermediateRecord to append that child to Intermediate4ITCReceivedList.
 * InsertGST2IntermediateRegister serializes the list and sends it, and GetData reads a DataSet by
 * month and year only. Both server calls use a do-while loop keyed on the shared _result field
 * that repeats only when the user agrees to retry a socket failure.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using WebtelException;
using System.Data;
using System.Net.Sockets;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_2Intermediate4ITCReceived_BLL : bll_UtilFunction
    {
        #region Exception
        // WebtelException 
        WebtelException.WebtelException _Wexp;
        /// <summary>
        /// Each catch block assigns this before the loop test, so a value from an earlier call
        /// never adds a pass.
        /// </summary>
        DialogResult _result;
        #endregion

        #region Private Variables
        /// <summary>
        /// Public and only appended to in this class. Each insert sends every row added since
        /// construction, plus anything a caller put in directly.
        /// </summary>
        public List<EntityPChild> Intermediate4ITCReceivedList;
        EntityPChild ObjEPC;
        public GSTEntity.GST_2Intermediate4ITCReceived DataGST_2Intermediate4ITCReceived;
        #endregion

        #region Constructor
        public GST_2Intermediate4ITCReceived_BLL()
        {
            Intermediate4ITCReceivedList = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGST_2Intermediate4ITCReceived = new GSTEntity.GST_2Intermediate4ITCReceived();
        }
        #endregion


        /// <summary>
        /// Must come before AddIntermediateRecord for each row. The header is replaced afterwards,
        /// so the next row's values go into a fresh object.
        /// </summary>
        public void AddGST_2IntermediateTable()
        {
            entity.ConvertToEntity(ObjEPC, DataGST_2Intermediate4ITCReceived);
            DataGST_2Intermediate4ITCReceived = new GST_2Intermediate4ITCReceived();
        }

        /// <summary>
        /// Queues the current child and starts a new one, so the queued instance is not changed by
        /// later edits.
        /// </summary>
        public void AddIntermediateRecord()
        {
            General.AddObjectToGenericList(Intermediate4ITCReceivedList, ObjEPC);
            ObjEPC = new EntityPChild();
        }
        /// <summary>
        /// Returns the server's result, or false after a general exception or a declined socket
        /// retry.
        /// </summary>
        public bool InsertGST2IntermediateRegister(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    byte[] ByteData;                    
                    // Serialized on every attempt, so a retry sends the same rows.
                    binaryformat.DesirializeObjectToByteArray(Intermediate4ITCReceivedList, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_InsertGST2IntermediateRegister(remoteClient, ByteData, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        // Turning Yes into Retry repeats the attempt. Other answers are reported,
                        // and the loop ends unless that answer equals Retry.
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    // None ends the loop, so general exceptions are reported once and not retried.
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        /// <summary>
        /// Unlike the other read methods, this one takes no assessee or premise; only MonthId and
        /// Fyear reach DA_GetData. Returns an empty DataSet if the call fails.
        /// </summary>
        public DataSet GetData(int MonthId, int Fyear,  ref WebtelException.WebtelException webexception)
        {
            DataSet OutDS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetData(remoteClient, MonthId, Fyear, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return OutDS;
        }
    }
}
