/*
 * Collects TCS credit received entries into parent-child records, sends them to the remote client
 * for insert or update, and reads TCS credit data back. AddGST_TCSCredit sets the current entity
 * as ObjEPC's parent and swaps in a new one, and AddTCSCreditRecord then pushes ObjEPC onto
 * lstEPC. InsertTCSCreditReceived and UpdateTCSCreditReceived each compress the whole list, select
 * the client database, call the remote method and commit. Every remote call repeats only when the
 * user answers Yes after a socket error.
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
    public partial class GST_2TCSCreditReceived_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// After a general error this is set to None rather than No. Either value ends the loop,
        /// since only Yes repeats it.
        /// </summary>
        private DialogResult TryAgain;
        public GST_2TCSCreditReceivedcs DataGST_TCSCreditReceived = new GST_2TCSCreditReceivedcs();
        private List<EntityPChild> lstEPC = new List<EntityPChild>();
        /// <summary>
        /// Record under construction. The methods here give it only a parent.
        /// </summary>
        private EntityPChild ObjEPC = new EntityPChild();


        /// <summary>
        /// AddTCSCreditRecord must follow for the entry to reach lstEPC.
        /// </summary>
        public void AddGST_TCSCredit()
        {
            clsBLL.AddInParent(ObjEPC, DataGST_TCSCreditReceived);
            DataGST_TCSCreditReceived = DataMastGST_TCSCreditReceivedcs.getNewGST_TCSCreditReceivedcsInstance();


        }

        public void AddTCSCreditRecord()
        {

            // Pushes ObjEPC and replaces it with a new instance, so each parent becomes its own
            // entry in lstEPC.
            clsBLL.AddInPRFStack<EntityPChild>(lstEPC, ObjEPC);
            ObjEPC = DataObjEPC.getNewEntityPChildInstance();


        }

        public bool InsertTCSCreditReceived(out BrasatiaException.BrasatiaException webexception)
        {
            bool blnReturn = (false);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {

                    // lstEPC is not cleared after sending. A later insert or update sends these
                    // entries again along with any new ones.
                    byte[] data = clsObjSeriLZW.Compress(lstEPC);
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    blnReturn = (remoteClient.InsertTCSCreditReceived(data, out webexception));
                    remoteClient.CommitTransaction();
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Cancel becomes No. Any other answer is kept after InfiniteRetryExhausted,
                    // and Yes repeats the whole compress, send and commit step.
                    TryAgain = msg.AskToTryAgain(this);

                    if (TryAgain == DialogResult.Cancel)
                        TryAgain = DialogResult.No;
                    else
                        msg.InfiniteRetryExhausted(this);
                    continue;
                }
                catch (Exception exp)
                {
                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - Insert");
                    TryAgain = DialogResult.None;
                    continue;
                }
                break;
            } while (TryAgain == DialogResult.Yes);

            return blnReturn;
        }

        public bool UpdateTCSCreditReceived(out BrasatiaException.BrasatiaException webexception)
        {
            // Stays false unless UpdateTCSCreditReceived returns true before an exception stops
            // the loop.
            Boolean TCSCreditReceived = (false);
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    // Sends the same lstEPC that InsertTCSCreditReceived uses, so records must be
                    // pushed with AddTCSCreditRecord before calling either method.
                    byte[] data = clsObjSeriLZW.Compress(lstEPC);

                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    TCSCreditReceived = (remoteClient.UpdateTCSCreditReceived(data, out webexception));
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


                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - Return Table");
                    TryAgain = DialogResult.None;
                    continue;
                }
                break;

            } while (TryAgain == DialogResult.Yes);

            return TCSCreditReceived;
        }

        /// <summary>
        /// The ref webexception is overwritten at once, so the caller's value is never passed on.
        /// An empty DataSet is returned when the call fails without a retry.
        /// </summary>
        public DataSet GetTCSCreditData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsRef = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    dsRef = (remoteClient.GetTCSCreditData(AssesseeId, PremiseId, Fyear, MonthId, out webexception));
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
                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - TCS Credit Received Data");
                    TryAgain = DialogResult.None;
                    continue;
                }


                break;

            } while (TryAgain == DialogResult.Yes);


            return dsRef;

        }

        /// <summary>
        /// Same flow as GetTCSCreditData, but it calls GetTCSCreditDataForCompare on the remote
        /// client.
        /// </summary>
        public DataSet GetTCSCreditDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsRef = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    dsRef = (remoteClient.GetTCSCreditDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, out webexception));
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
                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - TCS Credit Received Data");
                    TryAgain = DialogResult.None;
                    continue;
                }


                break;

            } while (TryAgain == DialogResult.Yes);


            return dsRef;

        }

    }
}
