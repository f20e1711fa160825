/*
 * Builds a list of received input tax credit rows, sends it to the client database as one XML
 * payload, and reads one month's rows back. Callers fill DataGST_2ITCReceived, call
 * AddGST_2ITCReceived to map it onto the pending entity, and call AddITCReceivedRecord to append
 * that entity; InsertGST2ITCReceivedRegister then sends the list. Both database methods retry
 * after a socket failure only when the stored prompt answer matches a configured value.
 */
using GSTEntity;
using Services;
using System;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GST_2ITCReceived_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException brasatiaException;
        DialogResult ErrorMessageResult;

         /// <summary>
         /// Public, so callers can also read or change the gathered rows directly before the insert
         /// serializes them.
         /// </summary>
         public System.Collections.Generic.List<EntityPChild> ITCReceivedList;
        EntityPChild ITCReceivedEntity;

        public GST_2ITCReceived DataGST_2ITCReceived;

        public GST_2ITCReceived_BLL()
        {
            ITCReceivedList = new System.Collections.Generic.List<EntityPChild>();
            ITCReceivedEntity = new EntityPChild();
            DataGST_2ITCReceived = new GST_2ITCReceived();
        }


        public void AddGST_2ITCReceived()
        {
            EntityMapper.SerializeEntity(ITCReceivedEntity, DataGST_2ITCReceived);//Set To Entity
            // The cleared object replaces the one just mapped, so the caller must fill it again
            // for the next row.
            DataGST_2ITCReceived = ItcReceivedFactory.ClearGST_2ITCReceivedObject();//Clear GST2 RegRecord object
        }
        public void AddITCReceivedRecord()
        {
            ListAppender.Add(ITCReceivedList, ITCReceivedEntity);
            // A new entity is created so the next row is not mapped into the entity already
            // appended.
            ITCReceivedEntity = EmptyEntityRowFactory.ClearEntity();//Clear GST2 RegRecord entity
        }
        public bool InsertGST2ITCReceivedRegister(out BrasatiaException.BrasatiaException webexception)
        {
            // Returned as it is when no service call completes, for example after a non-socket
            // exception.
            bool bReturn = ConfigValues.GetInt(1576) != 0;
            webexception = ExceptionFactory.Clear();

            do
            {
                try
                {
                    var XmlBytes = EntityListSerializer.GetXmlBuffer(ITCReceivedList);
                    DatabaseSelector.OpenConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    bReturn = ItcReceivedInserter.InsertGST2ITCReceivedRegister(remoteClient, XmlBytes, ref webexception);
                    ConnectionCloser.DBConnectionClose(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    ErrorMessageResult = RetryPromptService.ConnectionError(this);
                    // A matching answer is turned into another configured value, and the while
                    // test then decides whether to retry; any other answer shows the network
                    // error.
                    if ((int)ErrorMessageResult == ConfigValues.GetInt(1580)) { ErrorMessageResult = (DialogResult)ConfigValues.GetInt(1584); }
                    else { NetworkErrorHandler.ShowError(this); }
                    // Skips the break and goes to the while test at the end of the loop.
                    continue;
                }
                catch (Exception rethis) { ExceptionDialog.ExceptionThrow(this, rethis, MessageCatalog.GetString(4459)); break; }
                break;
            }
            while ((int)ErrorMessageResult == ConfigValues.GetInt(1588));

            return bReturn;
        }

        /// <summary>
        /// Takes the month before the year and passes both to the query in that order. Returns an
        /// empty DataSet if the read never succeeds.
        /// </summary>
        public DataSet GetData(int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ReturnTable = EmptyDataSetFactory.CreateDataSet();
            webexception = ExceptionFactory.Clear();
            do
            {
                try
                {
                    DatabaseSelector.OpenConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnTable = ItcReceivedQuery.GetGST2ITCReceivedRegisterByMonthId(remoteClient, MonthId, Fyear, ref webexception);
                    ConnectionCloser.DBConnectionClose(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    ErrorMessageResult = RetryPromptService.ConnectionError(this);
                    if ((int)ErrorMessageResult == ConfigValues.GetInt(1592)) { ErrorMessageResult = (DialogResult)ConfigValues.GetInt(1596); }
                    else { NetworkErrorHandler.ShowError(this); }
                    continue;
                }
                catch (Exception rethis) { ExceptionDialog.ExceptionThrow(this, rethis, MessageCatalog.GetString(4494)); break; }
                break;
            }
            while ((int)ErrorMessageResult == ConfigValues.GetInt(1600));

            return ReturnTable;
        }
    }
}
