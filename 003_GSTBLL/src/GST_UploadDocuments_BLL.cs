/*
 * Business layer for uploaded documents. AddData stages the Data entity into a child record and
 * queues it in Lst in one step. Insert_Data and Delete_Data send the serialized queue and a file
 * name to UploadDocuments_DAL, and Insert_Data also sends the file bytes. GetCurrentYearData and
 * GetFile read back a DataSet or a file's bytes through GST_UploadDocuments_DAL. Every remote call
 * prepares remoteClient with ClientDBName first, makes the one-argument call afterward, and
 * repeats only while the user answers Retry to a socket error. Neither write method clears Lst, so
 * queued records stay in it after a send until the caller clears the public list.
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
    public partial class GST_UploadDocuments_BLL : bll_UtilFunction
    {
        #region ErrorHandeling

        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Answer from the last network-error dialog, which ends or repeats each retry loop.
        /// </summary>
        DialogResult result;

        #endregion // End of usage variables


        /// <summary>
        /// Public queue of staged records serialized by both Insert_Data and Delete_Data. Nothing
        /// in this class empties it after a send.
        /// </summary>
        public List<EntityPChild> Lst;
        EntityPChild ObjEPC;
        /// <summary>
        /// Filled by the caller before AddData, which copies it and then replaces it.
        /// </summary>
        public GST_UploadDocuments Data;


        public GST_UploadDocuments_BLL()
        {
            ObjEPC = new EntityPChild();
            Data = new GST_UploadDocuments();
            Lst = new List<EntityPChild>();
        }

        public void AddData()
        {
            // The entity is copied into ObjEPC before either object is replaced. Reversing these
            // steps would stage a blank record.
            DataEntGST_UploadDocuments_DAL.AddDataEntGST_UploadDocumentsDetails(ObjEPC, Data);
            Data = new GST_UploadDocuments();

            // Queues the filled child, then swaps in a new one so the next AddData starts from
            // blank objects.
            ObjClassArrayList_DAL.AddObjEPCToLstEPC(Lst, ObjEPC);
            ObjEPC = new EntityPChild();
        }


        public bool Insert_Data(byte[] FileContent, string FileName, out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    this.result = DialogResult.None;
                    // Serialized fresh on each attempt. The file content and name travel as
                    // separate arguments next to it.
                    byte[] Bytes_XMlObjeEPCList = ObjClassArrayList_DAL.SerializedObject(Lst);

                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    // Returns the data layer's answer. If the call throws, the local result stays
                    // false.
                    result = UploadDocuments_DAL.Insert_Data(remoteClient, Bytes_XMlObjeEPCList,FileContent,FileName, out webexception);
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    this.result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Other exceptions are not retried: this.result stays None, so the loop ends.
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Insert);
                }
            } while (this.result == DialogResult.Retry);
            return result;
        }
        public bool Delete_Data(string FileName, out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    this.result = DialogResult.None;
                    // The delete also sends the whole serialized Lst. Any rows still queued from
                    // earlier calls go with it.
                    byte[] Bytes_XMlObjeEPCList = ObjClassArrayList_DAL.SerializedObject(Lst);

                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    // Only the file name and the serialized queue are passed, with no file bytes.
                    result = UploadDocuments_DAL.Delete_Data(remoteClient, Bytes_XMlObjeEPCList,FileName, out webexception);
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    this.result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Insert);
                }
            } while (this.result == DialogResult.Retry);
            return result;
        }


        public DataSet GetCurrentYearData(Int64 AssesseeId, Int64 PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts empty, so a failed fetch returns a DataSet with no tables rather than null.
            DataSet DS = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    result = DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    // Filters by assessee, premise and the Fyear value as given. No range check is
                    // made here.
                    DS = GST_UploadDocuments_DAL.GetCurrentYearData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);

                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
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
        /// Has no exception out parameter. The only failure signal is a null return, which happens
        /// when the call throws or the user declines Retry.
        /// </summary>
        public byte[] GetFile(string FileName)
        {
            byte[] result = null;
            do
            {
                try
                {
                    this.result = DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    // Receives the file's bytes by name. A Retry answer repeats the fetch with the
                    // same name.
                    result = GST_UploadDocuments_DAL.GetFile(remoteClient, FileName);

                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    this.result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.Retry;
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
            } while (this.result == System.Windows.Forms.DialogResult.Retry);
            return result;
        }


    }
}
