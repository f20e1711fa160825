/*
 * Collects input-service distributor credit rows and sends them to the client database as one XML
 * payload, or reads such rows back as DataSets. Callers fill DataGST_2ISDCreditReceived, call
 * AddGST_2ISDCreditReceived to map it onto the pending entity, then call
 * AddISDCreditReceivedRecord to append that entity to the list, once per row.
 * InsertISDCreditReceived or UpdateISDCreditReceived then serializes the whole list and passes it
 * to a service over remoteClient. Every database method shares one loop that asks the user what to
 * do after a socket failure and keeps the answer in the ErrorMessageResult field.
 */
using GSTEntity;
using Services;
using System;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GST_2ISDCreditReceived_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException brasatiaException;
        /// <summary>
        /// Holds the user's answer from the last connection-error prompt; it is a field, so one
        /// call's answer is still there when the next call starts.
        /// </summary>
        DialogResult ErrorMessageResult;

        /// <summary>
        /// Rows gathered by AddISDCreditReceivedRecord; Insert and Update serialize the whole list
        /// on each attempt.
        /// </summary>
        System.Collections.Generic.List<EntityPChild> ISDCreditReceivedList;
        EntityPChild ISDCreditReceivedEntity;

        /// <summary>
        /// Public so the caller can set row values directly before calling
        /// AddGST_2ISDCreditReceived.
        /// </summary>
        public GST_2ISDCreditReceived DataGST_2ISDCreditReceived;

        public GST_2ISDCreditReceived_BLL()
        {
            ISDCreditReceivedList = new System.Collections.Generic.List<EntityPChild>();
            ISDCreditReceivedEntity = new EntityPChild();
            DataGST_2ISDCreditReceived = new GST_2ISDCreditReceived();
        }

        public void AddGST_2ISDCreditReceived()
        {
            EntityMapper.SerializeEntity(ISDCreditReceivedEntity, DataGST_2ISDCreditReceived);//Set To Entity
            // The object is replaced after mapping, so values set before this call do not carry
            // over into the next row.
            DataGST_2ISDCreditReceived = CreditReceivedFactory.ClearGST_2ISDCreditReceivedObject();//Clear GST2 RegRecord object
        }
        public void AddISDCreditReceivedRecord()
        {
            ListAppender.Add(ISDCreditReceivedList, ISDCreditReceivedEntity);
            // A new entity takes the place of the appended one, so the next mapping fills a new
            // row instead of the entity just added to the list.
            ISDCreditReceivedEntity = EmptyEntityRowFactory.ClearEntity();//Clear GST2 RegRecord entity
        }
        public bool InsertISDCreditReceived(out BrasatiaException.BrasatiaException webexception)
        {
            // Starting result comes from a configured value and is returned unchanged if the
            // service call never completes.
            bool bReturn = ConfigValues.GetInt(1520) != 0;
            webexception = ExceptionFactory.Clear();

            // Runs once on success. After a socket failure it runs again only while the prompt
            // answer matches the configured retry value.
            do
            {
                try
                {
                    var XmlBytes = EntityListSerializer.GetXmlBuffer(ISDCreditReceivedList);
                    DatabaseSelector.OpenConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    bReturn = CreditInsertService.Add(remoteClient, XmlBytes, ref webexception);
                    ConnectionCloser.DBConnectionClose(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // The user is asked what to do; one configured answer is mapped to another
                    // stored value, and any other answer shows the network error instead.
                    ErrorMessageResult = RetryPromptService.ConnectionError(this);
                    if ((int)ErrorMessageResult == ConfigValues.GetInt(1524)) { ErrorMessageResult = (DialogResult)ConfigValues.GetInt(1528); }
                    else { NetworkErrorHandler.ShowError(this); }
                    // In a do-while, continue goes straight to the while test, so whether to retry
                    // depends only on the answer stored above.
                    continue;
                }
                catch (Exception rethis) { ExceptionDialog.ExceptionThrow(this, rethis, MessageCatalog.GetString(3811)); break; }
                break;
            }
            while ((int)ErrorMessageResult == ConfigValues.GetInt(1532));

            return bReturn;
        }
        /// <summary>
        /// Follows the same steps as InsertISDCreditReceived but passes the serialized list to the
        /// update service, with its own configured values and message.
        /// </summary>
        public bool UpdateISDCreditReceived(out BrasatiaException.BrasatiaException webexception)
        {
            bool bReturn = ConfigValues.GetInt(1536) != 0;
            webexception = ExceptionFactory.Clear();

            do
            {
            try
                {
                    var XmlBytes = EntityListSerializer.GetXmlBuffer(ISDCreditReceivedList);
                    DatabaseSelector.OpenConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    bReturn = CreditUpdateService.Update(remoteClient, XmlBytes, ref webexception);
                    ConnectionCloser.DBConnectionClose(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    ErrorMessageResult = RetryPromptService.ConnectionError(this);
                    if ((int)ErrorMessageResult == ConfigValues.GetInt(1540)) { ErrorMessageResult = (DialogResult)ConfigValues.GetInt(1544); }
                    else { NetworkErrorHandler.ShowError(this); }
                    continue;
                }
                catch (Exception rethis) { ExceptionDialog.ExceptionThrow(this, rethis, MessageCatalog.GetString(3858)); break; }
                break;
            }
            while ((int)ErrorMessageResult == ConfigValues.GetInt(1548));

            return bReturn;
        }

        /// <summary>
        /// Reads the rows for one assessee, premise, financial year and month. If the read fails,
        /// the caller gets the empty DataSet created below.
        /// </summary>
        public DataSet GetGSTR_2ISDList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starting from an empty DataSet means callers receive a DataSet object even when
            // every attempt fails.
            DataSet ReturnTable = EmptyDataSetFactory.CreateDataSet();
            webexception = ExceptionFactory.Clear();
            do
            {
                try
                {
                    DatabaseSelector.OpenConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnTable = IsdListReader.GetGST2ISDList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.DBConnectionClose(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    ErrorMessageResult = RetryPromptService.ConnectionError(this);
                    if ((int)ErrorMessageResult == ConfigValues.GetInt(1552)) { ErrorMessageResult = (DialogResult)ConfigValues.GetInt(1556); }
                    else { NetworkErrorHandler.ShowError(this); }
                    continue;
                }
                catch (Exception rethis) { ExceptionDialog.ExceptionThrow(this, rethis, MessageCatalog.GetString(4373)); break; }
                break;
            }
            while ((int)ErrorMessageResult == ConfigValues.GetInt(1560));

            return ReturnTable;
        }

        /// <summary>
        /// Has the same loop and parameters as GetGSTR_2ISDList but calls the compare reader, with
        /// its own configured retry values and error message.
        /// </summary>
        public DataSet GetGSTR_2ISDListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ReturnTable = EmptyDataSetFactory.CreateDataSet();
            webexception = ExceptionFactory.Clear();
            do
            {
                try
                {
                    DatabaseSelector.OpenConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnTable = IsdCompareListReader.GetGST2ISDListForCompare(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.DBConnectionClose(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    ErrorMessageResult = RetryPromptService.ConnectionError(this);
                    if ((int)ErrorMessageResult == ConfigValues.GetInt(1564)) { ErrorMessageResult = (DialogResult)ConfigValues.GetInt(1568); }
                    else { NetworkErrorHandler.ShowError(this); }
                    continue;
                }
                catch (Exception rethis) { ExceptionDialog.ExceptionThrow(this, rethis, MessageCatalog.GetString(4406)); break; }
                break;
            }
            while ((int)ErrorMessageResult == ConfigValues.GetInt(1572));

            return ReturnTable;
        }

    }
}
