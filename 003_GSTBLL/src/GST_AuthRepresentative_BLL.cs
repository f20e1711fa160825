/*
 * Sends authorised-representative records to the data layer, and reads or deletes them by assessee
 * and premise. A caller fills DataEntGST_AuthRepresentative and moves it into ObjEPC with
 * AddDataEntGST_AuthRepresentative_ToObjEPC_Parent. It then moves ObjEPC into the private batch
 * with AddObjEPC_TolstEPC, and finally calls InsertGST_AuthRepresentative, which serializes the
 * whole batch and sends it over remoteClient. Every data call connects remoteClient, calls
 * objDACGST_AuthRepresentative and disconnects, inside a do-while loop that runs again only while
 * the Result field holds Retry after a caught error.
 */
using GSTEntity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GST_AuthRepresentative_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException _exception;
        /// <summary>
        /// Controls the retry loops. It is read only after a catch has assigned it, because success
        /// leaves through break, so a value left from an earlier call never restarts a loop.
        /// </summary>
        System.Windows.Forms.DialogResult Result;

        public EntityPChild ObjEPC;
        /// <summary>
        /// Holds the batch of records gathered between inserts. Because it is private, it grows
        /// only through AddObjEPC_TolstEPC and is emptied only by a successful insert.
        /// </summary>
        private List<EntityPChild> lstEPC;

        public GST_AuthRepresentative DataEntGST_AuthRepresentative;
        public GST_AuthRepresentative_BLL()
        {
            // All three holders start non-null, so the Add methods and the insert can be called
            // straight after construction.
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_AuthRepresentative = new GST_AuthRepresentative();
        }
        public void AddDataEntGST_AuthRepresentative_ToObjEPC_Parent()
        {
            bll_Util.AddObjectToParentEPC(ObjEPC, DataEntGST_AuthRepresentative);
            // A new entity replaces the one just added, so field writes for the next record go to
            // a fresh object instead of the one handed to ObjEPC.
            DataEntGST_AuthRepresentative = new GST_AuthRepresentative();

        }
        public void AddObjEPC_TolstEPC()
        {
            bll_Util.AddObjectEPC_To_EPCCollection(lstEPC, ObjEPC);
            // ObjEPC is replaced after being added to lstEPC, so the next record is built in a new
            // holder and the batched one is left alone.
            ObjEPC = new EntityPChild();
        }
        public Boolean InsertGST_AuthRepresentative(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            // This is assigned before the loop so the out parameter is set on every exit path,
            // including when the data call throws before writing it. A completed data call
            // replaces it with the data layer's own value.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialization runs before Connect, so a failure here goes to the general
                    // catch without a connection having been opened.
                    byte[] byteArray = bll_Util.ObjectToByteArray(lstEPC);
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_AuthRepresentative.InsertGST_AuthRepresentative(remoteClient, byteArray, out webexception);
                    // Clearing only on success keeps the records in lstEPC when the insert returns
                    // false or throws, so a retry or a later call sends them again.
                    if (Result1)
                    {
                        lstEPC.Clear();
                    }
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    // On a socket failure the user is asked. A Yes answer becomes Retry and the
                    // whole attempt runs again, serialization included. Any other answer calls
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
                    // Inside a do-while, continue jumps to the while test, not to the top, so
                    // another pass happens only when Result is Retry.
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.InsertMsg);
                    // Setting None ends the loop after one message, so a non-network error is
                    // reported once and Result1 keeps its false default.
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        public DataSet GetDataGST_AuthRepresentative(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)

        {
            // If every attempt fails, this empty DataSet is what the caller gets back.
            DataSet Result1 = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_AuthRepresentative.GetDataGST_AuthRepresntative(remoteClient, Assesseeid, PremiseId, out webexception);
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
        /// Uses the same connect, call and disconnect retry pattern as the load. It returns false
        /// unless the data layer reports success for the assessee and premise pair.
        /// </summary>
        public Boolean DeleteGST_AuthRepresentative(double AsseesseID, double PremiseID, out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_AuthRepresentative.DeleteGST_AuthRepresentative(remoteClient, AsseesseID, PremiseID, out webexception);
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
    }
}
