/*
 * Builds offset liability records and saves them through the remote client, and reads them back. A
 * GST_3BOffsetLiablity entity is set as the parent of the shared ObjEPC, which is then pushed onto
 * lstEPC. The whole list is sent compressed in one call and is emptied once the insert reports
 * success. Get3BOfSetData reads data for the given AssesseeId, PremiseId, Fyear and MonthId. Both
 * remote calls select the client database first, commit afterwards, and repeat only when the user
 * answers Yes after a socket error.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using System.Windows.Forms;

namespace GSTBLL
{
   public partial class GST_3BOffsetLiablity_BLL : bll_UtilFunction
    {
        #region--------------------Locals................--------------------

        private BrasatiaException.BrasatiaException webexception;
        private DialogResult TryAgain;
        /// <summary>
        /// Public here, so callers can read or change the record under construction directly.
        /// AddObjEPC_TolstEPC replaces it with a new instance after each push.
        /// </summary>
        public EntityPChild ObjEPC = new EntityPChild();
        private List<EntityPChild> lstEPC = new List<EntityPChild>();
        /// <summary>
        /// Current entity. The parent method stores it in ObjEPC and swaps in a fresh one from
        /// DataMast_3BOfset.
        /// </summary>
        public GST_3BOffsetLiablity DataMast3BOfSetEnt = new GST_3BOffsetLiablity();

  
        #endregion

        #region------Methods for Parent-Child--------
       /// <summary>
       /// Save data of DataMast3BOfSetEnt as parent into ObjEPC
       /// </summary>
        public void AddDataEntGST_3BOffsetLiablity_ToObjEPC_Parent()
        {
            clsBLL.AddInParent(ObjEPC, DataMast3BOfSetEnt);
            DataMast3BOfSetEnt = DataMast_3BOfset.getNew3BOffSetLia();
        }
       /// <summary>
       /// Save data into lstEPC for store in database
       /// </summary>
        public void AddObjEPC_TolstEPC()
        {
            // Call after the parent method. The pushed ObjEPC is then replaced, so the next entity
            // starts a new record.
            clsBLL.AddInPRFStack<EntityPChild>(lstEPC, ObjEPC);
            ObjEPC = DataObjEPC.getNewEntityPChildInstance();
        }
        /// <summary>
        /// insert data into database
        /// </summary>
        public bool Insert3BOffsetLiab(out BrasatiaException.BrasatiaException webexception)
        {
            bool blnReturn = (false);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The whole list goes in one compressed call, with no chunking.
                    byte[] data = clsObjSeriLZW.Compress(lstEPC);
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    blnReturn = (remoteClient.Insert3BOffSet(data, out webexception));
                    // Cleared only on success, before the commit. On failure the records stay for
                    // another call.
                    if (blnReturn)
                    {
                        lstEPC.Clear();
                    }
                    remoteClient.CommitTransaction();
                }
                catch (System.Net.Sockets.SocketException)
                {
                    TryAgain = msg.AskToTryAgain(this);
                    // Cancel becomes No. Otherwise InfiniteRetryExhausted runs, and a Yes answer
                    // repeats the try block.
                    if (TryAgain == DialogResult.Cancel)
                        TryAgain = DialogResult.No;
                    else
                        msg.InfiniteRetryExhausted(this);
                    continue;
                }
                catch (Exception exp)
                {

                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - save data");
                    TryAgain = DialogResult.No;
                    continue;
                }
                break;
            } while (TryAgain == DialogResult.Yes);

            return blnReturn;
        }

        
        #endregion------------------------

        #region-----------------Public Class Methods---------------
        /// <summary>
        /// get 3b Data
        /// </summary>
         public DataSet Get3BOfSetData(Int64  AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Stays empty when the call fails and is not retried. The ref webexception is reset
            // before use, so the caller's value is ignored.
            DataSet dsRef = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    dsRef = (remoteClient.Get3BOfSetData(AssesseeId, PremiseId, Fyear, MonthId, out webexception));
                    
                    remoteClient.CommitTransaction();
                }
                catch (System.Net.Sockets.SocketException)
                {
                    TryAgain = msg.AskToTryAgain(this);
                    if (TryAgain == DialogResult.Cancel)
                        TryAgain = DialogResult.No;
                    else
                        msg.InfiniteRetryExhausted(this);
                    continue;
                }
                catch (Exception exp)
                {
                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - fetch data in 3b OffSt");
                    TryAgain = DialogResult.No;
                    continue;
                }
                break;
            } while (TryAgain == DialogResult.Yes);

            return dsRef;
        }

        

#endregion---------------------------------------------------
    }

}
