/*
 * Collects outward supply records on the client, and sends them to or reads invoice data from a
 * remote GST database service. AddGST_4OutwardSupplies binds DataGST_4OutwardSupplies into the
 * current record and reloads the field from its DLC. AddOutwardSuppliesRecord appends that record
 * to OutwardSuppliesList and starts a new one, and InsertGST4OutwardSuppliesRegister serializes
 * the whole list into one buffer. Both remote methods open the connection, make one call and close
 * it, and run again only when the user answers Yes after a socket failure.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using GSTUtility;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GST_4OutwardSupplies_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException brasatiaException;

        /// <summary>
        /// This list is public, so callers can add to it or read it directly, and whatever it holds
        /// when the insert runs is what gets sent.
        /// </summary>
        public List<EntityPChild> OutwardSuppliesList;
        private EntityPChild clsPChild;
        /// <summary>
        /// Retry flag for both remote loops. Yes after a SocketException becomes Retry, and a
        /// non-network error sets None, which stops the loop.
        /// </summary>
        private DialogResult dialogResult;

        public GST_4OutwardSupplies DataGST_4OutwardSupplies;
        public GST_4OutwardSupplies_BLL()
        {
            OutwardSuppliesList = new List<EntityPChild>();
            clsPChild = new EntityPChild();
            DataGST_4OutwardSupplies = new GST_4OutwardSupplies();
        }


        public void AddGST_4OutwardSupplies()
        {

            BindEntityClass(clsPChild, DataGST_4OutwardSupplies);

            DataGST_4OutwardSupplies = clsGST_4OutwardSuppliesDLC.GetObject();
        }

        /// <summary>
        /// Appends the current record and replaces it, so binds made afterwards go into a new
        /// record and not the one already listed.
        /// </summary>
        public void AddOutwardSuppliesRecord()
        {

            clsList.AddListRecord_Type(OutwardSuppliesList, clsPChild);
            clsPChild = clsEntityPChild.CreateNewInstance();

        }

        /// <summary>
        /// Returns false when a non-network exception stops the loop, so false can also mean the
        /// remote insert never completed. Each retry serializes the list again before sending it.
        /// </summary>
        public bool InsertGST4OutwardSuppliesRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {

                    byte[] buffer = null;
                    buffer = clsGetSerializedData.GetSerializedData(OutwardSuppliesList);

                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLInsertGST4OutwardSuppliesRegister(buffer, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormLoadException);
                    dialogResult = DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// MonthId is a short here, and a non-network error returns an empty DataSet.
        /// </summary>
        public DataSet GetInvoiceData(double Assesseeid, double PremiseId, int Fyear, short  MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGetInvoiceData(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }
    }
}
