/*
 * Stages GST_smaster entities in EntityPChild wrappers, inserts the staged list as one serialized
 * payload, and reads smaster data by CDKey_val and RegID_val. Callers fill DataGST_smaster, call
 * AddGST_smaster to attach it to the current wrapper and AddGST_smasterRecord to queue that
 * wrapper, then call InsertIntoGST_smaster. Both database methods use a retry loop: a socket
 * failure prompts through ConnectionErrFound and repeats while result is Retry, and other
 * exceptions go to ReportErr.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTUtility;
using WebtelException;
using GSTEntity;
using GSTDALC;


namespace GSTBLL
{
    public partial class GST_smaster_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception = null;
        /// <summary>
        /// Shared by both methods. Only the socket handlers assign it, so a general exception
        /// leaves its earlier value in place for the while test.
        /// </summary>
        DialogResult result = new DialogResult();

        /// <summary>
        /// Public, so callers can read or change the staged wrappers directly.
        /// InsertIntoGST_smaster sends the whole list each time.
        /// </summary>
        public List<EntityPChild> smasterList;
        EntityPChild smaster;

        public GST_smaster DataGST_smaster;

        public GST_smaster_BLL()
        {
            smasterList = new List<EntityPChild>();
            smaster = new EntityPChild();

            DataGST_smaster = new GST_smaster();
        }

        #region smaster Methods

        public void AddGST_smaster()
        {
            // Attaches the entity without queuing it, so AddGST_smasterRecord must follow. The
            // field then gets a fresh instance, so later edits go to the next entity.
            smaster.EntParent = DataGST_smaster;
            DataGST_smaster = new GST_smaster();
        }

        public void AddGST_smasterRecord()
        {
            smasterList.Add(smaster);
            smaster = new EntityPChild();
        }

        public bool InsertIntoGST_smaster(out WebtelException.WebtelException webexception)
        {
            bool bResult = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    // Serialized on each pass, so a retry resends the list in full.
                    byte[] bObjSmaster = BinarySerializer.Serialize(smasterList);
                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);
                    bResult = GST_smaster_DALC.Insert(remoteClient, bObjSmaster, out webexception);

                    TransactionContext.Evaluate(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = this.ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                        this.StopPrg();
                }
                catch (Exception dbexception)
                {
                    DialogResult errResult = this.ReportErr(dbexception, "smaster");
                }
            } while (result == DialogResult.Retry);

            return bResult;
        }

        public DataSet GetsmasterData(string CDKey_val, string RegID_val, out WebtelException.WebtelException webexception)
        {
            // Starts empty, so an empty DataSet is returned if the DALC call throws. Both string
            // keys are passed to the DALC unchanged.
            DataSet DS_smaster = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);
                    DS_smaster = GST_smaster_DALC.GetsmasterData(remoteClient, CDKey_val, RegID_val, out webexception);

                    TransactionContext.Evaluate(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = this.ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                        this.StopPrg();
                }
                catch (Exception dbexception)
                {
                    DialogResult errResult = this.ReportErr(dbexception, "E001");
                }
            } while (result == DialogResult.Retry);

            return DS_smaster;

        }
        #endregion

    }
}
