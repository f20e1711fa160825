/*
 * Batches authorised-signatory records for insertion and deletes or lists them by assessee,
 * premise and optionally a KMP id. Records move from DataEntGST_AuthorisedSignatory into ObjEPC
 * through AddDataEntGST_AuthorisedSignatory_ToObjEPC_Parent, and from ObjEPC into the private
 * lstEPC through AddObjEPC_TolstEPC. Insert then serializes lstEPC and sends the bytes. Insert and
 * both deletes wrap connect, call and disconnect on remoteClient in a loop that repeats only when
 * the instance field Result is Retry. The list query makes one plain attempt.
 */
using GSTEntity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GST_AuthorisedSignatory_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException _exception;
        /// <summary>
        /// Shared by every loop in this class. Each catch sets it before the while test reads it,
        /// and success leaves through break, so a stale value from an earlier call does not cause a
        /// retry.
        /// </summary>
        System.Windows.Forms.DialogResult Result;

        public EntityPChild ObjEPC;
        /// <summary>
        /// Holds the records waiting to be sent. Only a successful Insert empties it.
        /// </summary>
        private List<EntityPChild> lstEPC;

        public GST_AuthorisedSignatory DataEntGST_AuthorisedSignatory;
        public GST_AuthorisedSignatory_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_AuthorisedSignatory = new GST_AuthorisedSignatory();
        }
        public void AddDataEntGST_AuthorisedSignatory_ToObjEPC_Parent()
        {
            bll_Util.AddObjectToParentEPC(ObjEPC, DataEntGST_AuthorisedSignatory);
            // The entity is replaced so the next record's fields are written to a new object, not
            // to the one just attached to ObjEPC.
            DataEntGST_AuthorisedSignatory = new GST_AuthorisedSignatory();

        }
        public void AddObjEPC_TolstEPC()
        {
            bll_Util.AddObjectEPC_To_EPCCollection(lstEPC, ObjEPC);
            // A new holder is started so later AddDataEnt calls build the next record rather than
            // change one already in the batch.
            ObjEPC = new EntityPChild();
        }
        public Boolean Insert(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            // The out parameter is given a value up front, because the data call may throw before
            // assigning it and the method can still return.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The batch is turned into bytes before connecting, so a serialization error
                    // reaches the general catch with no open connection.
                    byte[] byteArray = bll_Util.ObjectToByteArray(lstEPC);
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_AuthorisedSignatory.Insert(remoteClient, byteArray, out webexception);
                    if (Result1)
                    {
                        // lstEPC is cleared only on success, so a false result or an exception
                        // leaves the batch in place for another attempt.
                        lstEPC.Clear();
                    }
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    // A Yes to the server-not-running prompt becomes Retry, and the loop
                    // re-serializes and resends the same batch. Any other answer calls
                    // ExitToApplication.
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
                    // A non-socket error shows a message and resets Result, so the loop ends.
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.InsertMsg);
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                // This is reached only when the try finished without an exception, and it ends the
                // loop whatever Result holds.
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        /// <summary>
        /// Deletes by assessee and premise through objDACGST_AuthorisedSignatory.Delete. It returns
        /// false if every attempt fails.
        /// </summary>
        public Boolean DeleteByAsseseeIdPremiseId(double AsseesseID, double PremiseID, out BrasatiaException.BrasatiaException webexception)
        {

            Boolean Result1 = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_AuthorisedSignatory.Delete(remoteClient, AsseesseID, PremiseID, out webexception);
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
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }

        /// <summary>
        /// Narrows the delete to one KMP id within the assessee and premise. KMPId goes straight to
        /// DeleteByKMPId, and the retry handling matches the other delete.
        /// </summary>
        public Boolean DeleteByAsseseeIdPremiseIdKMPId(double AsseesseID, double PremiseID,double KMPId, out BrasatiaException.BrasatiaException webexception)
        {

            Boolean Result1 = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_AuthorisedSignatory.DeleteByKMPId(remoteClient, AsseesseID, PremiseID,KMPId, out webexception);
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
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }


        /// <summary>
        /// Has no retry loop and no exception handling, so a socket or server error reaches the
        /// caller. It disconnects remoteClient before returning, so later calls on this instance
        /// can connect again.
        /// </summary>
        public DataSet GetDataGST_AuthorisedSignatoryList(double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Boolean flag = remoteClient.Connect(ClientDBName);

            // webexception arrives by ref but is passed on as out, so the caller's value is always
            // replaced once the data call returns.
            DataSet Result1 = objDACGST_AuthorisedSignatory.GetDataGST_AuthorisedSignatoryList(remoteClient, AssesseeId, PremiseId, out webexception);
            remoteClient.Disconnect();
            return Result1;
        }
    }
}
