/*
 * Collects purchase import (2B) detail rows on the client and exchanges them with a remote data
 * service through remoteClient, which this class inherits from bll_UtilFunction. A caller fills
 * DataGST_PurchaseIMPG_2B and calls AddGST_PurchaseIMPG_2B, which hands it with the pending pchild
 * to DBAccess, then calls AddGST_PurchaseIMPG_2BRecord to move pchild into plist. Insert and
 * update serialize all of plist into one byte array. Every server call uses the same loop: check
 * the client database, make the call, close the connection, and on a socket error ask the user
 * through MessageBAL, repeating while the shared dResult field holds the YES value.
 */
using System;
using System.Collections.Generic;
using System.Net.Sockets;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using System.Data;
using BrasatiaException;

namespace GSTBLL
{
    /// <summary>
    /// Class to manage All Bussiness logic For GST_PurchaseIMPG_2B Table.
    /// </summary>
    /// <remarks>
    /// <para>Class Name : GST_PurchaseImpG-2B_BLL</para> 
    /// <para>Purpose    : This is the class having bussiness logic properties and various functions to get and set values for GST_PurchaseImpG-2B table.</para>
    /// </remarks>
    public class GST_PurchaseIMPG2B_BLL : bll_UtilFunction
    {
        #region Variable Declarations

        /// <summary>
        /// Global Exception catch variable instantiation
        /// <see cref="BrasatiaException"/>
        /// </summary>
        private BrasatiaException.BrasatiaException webexception;

        /// <summary>
        /// Used to store dialog result
        /// </summary>
        private DialogResult dResult;
        /// <summary>
        /// Rows queued by AddGST_PurchaseIMPG_2BRecord; insert and update send the whole list, and
        /// nothing in this class removes entries from it.
        /// </summary>
        private List<EntityPChild> plist;
        /// <summary>
        /// The row being built: it is passed to DBAccess.fnGST_one_getPchild, then queued, and then
        /// replaced by a new instance, so later fills do not reach the row already queued.
        /// </summary>
        private EntityPChild pchild;
        #endregion

        #region Constructor

        /// <summary>
        /// Constructor, used to instantiate the entity class
        /// </summary>
        /// <seealso cref="GST_PurchaseIMPG2B"/>
        public GST_PurchaseIMPG2B_BLL()
        {
            // All three start as new objects so both Add methods can be called straight after
            // construction.
            plist = new List<EntityPChild>();
            pchild = new EntityPChild();
            DataGST_PurchaseIMPG_2B = new GST_PurchaseIMPG2B();
        }


        #endregion

        #region "Insert Functions"

        /// <summary>
        /// The Function is used to add the values present in the properties to 
        /// <see cref="DataGST_PurchaseIMPG_2B"/> Entity.
        /// </summary>
        public void AddGST_PurchaseIMPG_2B()
        {
            // Call this before AddGST_PurchaseIMPG_2BRecord for each row. The new entity that
            // replaces the filled one means the caller starts the next row from a fresh instance.
            new DBAccess().fnGST_one_getPchild(DataGST_PurchaseIMPG_2B, pchild);
            DataGST_PurchaseIMPG_2B = new GST_PurchaseIMPG2B();
        }
        
        /// <summary>
        /// Queues the current pchild and starts a new one; calling this twice without an
        /// AddGST_PurchaseIMPG_2B call in between queues a freshly constructed row.
        /// </summary>
        public void AddGST_PurchaseIMPG_2BRecord()
        {
            plist.Add(pchild);
            pchild = new EntityPChild();
        }
        #endregion
#region "Get Functions"

        /// <summary>
        /// The function is used to Get the record from GST_PurchaseIMPG_2B table for the specific Import Gst (2B)
        /// </summary>
        public DataSet GetDataPurchageImpgById(long id,out  BrasatiaException.BrasatiaException webexception)
        {
            // This empty DataSet is what the caller gets back when no attempt succeeds.
            DataSet dataSet = new DataSet() ;
            // A new error holder is made on every call and passed by ref to the server call, which
            // can report through it; the caller's out variable receives this object.
            webexception = new BrasatiaException.BrasatiaException();

            do
            {


            try
            {
                
                // CloseConnection below is reached only when the server call returns normally; a
                // thrown exception goes straight to a catch.
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                dataSet = remoteClient.fnGST_three_GetPurchaseImpGDataById(id, ref webexception);
                remoteClient.CloseConnection();
                // On success the loop is left at once, without testing dResult.
                break;
            }            
            catch (SocketException sockex)
            {
                new ExceptionLoggingBLL().ExceptionLog(sockex);

                // The answer is stored in the dResult field that the while test reads. An OK
                // answer is replaced by the default DialogResult; any other answer, YES included,
                // reaches GetExitMsg, and the loop then repeats only if dResult equals the YES
                // value.
                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                // Other errors go to ClntException with the GSTFUNCTIONINBLL1 label and leave
                // dResult unchanged, so an earlier YES answer in this call makes the loop try
                // again.
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL1.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return dataSet;
        }
        #endregion
        # region Insert Records

         /// <summary>
         /// Returns the server's success flag for the queued rows, or false when nothing was sent
         /// or no attempt succeeded.
         /// </summary>
         public bool InsertPurchageIMPG_2BData(out BrasatiaException.BrasatiaException webexception)
         {
             bool isInserted = false;
             webexception = new BrasatiaException.BrasatiaException();

             do
             {

             try
             {

                // The Multi_Individual_Entry general setting picks the branch. When it is on, an
                // empty plist is not sent and the result stays false. This branch has no break, so
                // whether the loop repeats depends only on the dResult value, which this branch
                // does not set.
                if (new CommonFunctionsBLL().MultiIndividualEntryBLL(new GeneralSettingsBLL().GetPropertyValue("Multi_Individual_Entry")))
                {
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    if (plist.Count > 0)
                        isInserted = remoteClient.fnGST_four_InsertPurchageIMPGData(new DBAccess().GetBinaryArray(plist), ref webexception);
                    remoteClient.CloseConnection();
                }
                else
                {
                    // When the setting is off, plist is serialized and sent even when it holds no
                    // rows.
                    byte[] Pchild = new DBAccess().GetBinaryArray(plist);
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    isInserted = remoteClient.fnGST_four_InsertPurchageIMPGData(Pchild, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
            }
            catch (SocketException)
            {
                // Unlike the reads, this path shows the retry dialog without logging the socket
                // error first.
                dResult = new MessageBAL().MessageShow(this);
                if (dResult == (DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception objEx)
            {
                DialogResult d = new ClientSideException().ClntException(this, objEx, enmExceptionOccuredIn.GSTFUNCTIONINBLL2.ToString());
            }

             } while (dResult ==(DialogResult)enmDialogResult.YES);
            return isInserted;
        }

        #endregion

        #region Update Record
        /// <summary>
        /// Serializes all of plist and asks the server to update from it, with no setting check and
        /// no empty-list guard, unlike the insert method.
        /// </summary>
        public bool UpdatePurchageIMPGData(out BrasatiaException.BrasatiaException webexception)
        {
            bool isUpdated = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

            try
            {
                byte[] Pchild = new DBAccess().GetBinaryArray(plist);
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                isUpdated = remoteClient.fnGST_five_UpdatePurchageIMPGData(Pchild, ref webexception);
                remoteClient.CloseConnection();
                break;
            }
            catch (SocketException)
            {
                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL3.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return isUpdated;
        }

        #endregion



        #region GET Methods

        /// <summary>
        /// The function is used to Get the List of Purchase GSTE Import(2B)
        /// </summary>
        public DataSet GetDataPurchageImpg2bList(long AssesseeId, long PremiseId, int Fyear, int MonthId,out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {


                try
                {
                    
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    dataSet = remoteClient.fnGST_six_GetPurchaseImpg2bList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL4.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);
            return dataSet;
        }



        #endregion

        #region Properties

        /// <summary>
        /// Used to Get or Set values for Purchase GST Import(2B)
        /// </summary>
        public GST_PurchaseIMPG2B DataGST_PurchaseIMPG_2B;
        #endregion
    }
}
