/*
 * Collects CMP-08 entities into a list of parent-child wrappers, sends the whole list to the
 * database in one insert, and reads back previous-month information for an assessee and premise. A
 * caller fills the public objGST_Cmp08, calls AddGST_GST_Cmp08 once for each record, then calls
 * InsertGST_Cmp08. The pending list lives on the instance and is emptied only after a successful
 * insert. Both database methods open the client connection, call the data layer, release the
 * connection and break out of their loop. On a socket error they ask the user whether to retry,
 * and they loop while the last dialog answer is Retry.
 */
using System;
using System.Collections.Generic;
using WebtelException;
using System.Collections;
using System.Windows.Forms;
using GSTUtility;

using GSTEntity;
using GST_DAL;
using System.Data;

namespace GSTBLL
{
    public partial class GST_CMP08_BLL:bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Holds the last dialog answer from the error handlers. The do-while loops in both
        /// database methods repeat only while it equals Retry, and the value is kept on the
        /// instance between calls.
        /// </summary>
        DialogResult dr;

        public GSTEntity.GST_Cmp08 objGST_Cmp08;
        public ArrayList objGST_Cmp08_List;


        /// <summary>
        /// Holds the records queued by AddGST_GST_Cmp08 until InsertGST_Cmp08 sends them.
        /// </summary>
        List<EntityPChild> llEntityPChild_List;
        EntityPChild llEntityPChild;


        public GST_CMP08_BLL()
        {
            llEntityPChild_List = new List<EntityPChild>();
            llEntityPChild = new EntityPChild();

            objGST_Cmp08 = new GST_Cmp08();
            objGST_Cmp08_List = new ArrayList();
     
        }

        public void AddGST_GST_Cmp08()
        {
            // Wraps the current CMP-08 entity as the parent of the current wrapper and queues that
            // wrapper. Both fields are then pointed at objects returned by the data layer, so the
            // next record is built there and not in the wrapper already queued.
            utl.PushDataEntityToParent(llEntityPChild, this.objGST_Cmp08);
            this.llEntityPChild_List.Add(llEntityPChild);
            llEntityPChild = dlObj.getParentChildEntity();
            objGST_Cmp08 = dlObj.getGST_Cmp08_Entity();
        }

        #region "Insert"
        /// <summary>
        /// Insert Entry In Database
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool InsertGST_Cmp08(out WebtelException.WebtelException webexception)
        {
            bool result = false;
            // Created once, before the loop. On a retry, the out value is whatever the data layer
            // wrote on the last attempt.
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    byte[] ByteArray;
                    // Everything added since the last successful insert is sent; the list is
                    // cleared below once the insert succeeds, so no record is sent twice.
                    ByteArray = utl.GetByteArrayFromObject(this.llEntityPChild_List);
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    result = dlObj.InsertGST_CMP08(remoteClient, ByteArray, out webexception);
                    if (result)
                    {
                        this.llEntityPChild_List.Clear();
                    }
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // After a dropped socket the user chooses. No becomes Ignore, which ends the
                    // loop and leaves result unchanged (false on a first attempt). Any other
                    // answer rolls back the client's work first, and the loop repeats only if that
                    // answer was Retry.
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    // The answer from the exception box is kept here, so choosing Retry in it also
                    // repeats the whole attempt.
                    dr = utl.ShowExceptionBox(this, ex, StringAlreadyUse.InsertChallan);
                }
            } while (dr == DialogResult.Retry);
            return result;
        }
        #endregion

        /// <summary>
        /// Get Previous Month Information
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="monthId"></param>
        /// <param name="fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetGST_CMP08(Double Assesseeid, Double PremiseId, int monthId, int fyear, out WebtelException.WebtelException webexception)
        {
            // Starts as an empty DataSet, which is what the caller gets if no attempt completes.
            DataSet result = new DataSet();
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // The data layer returns previous-month rows for the given assessee, premise,
                    // month and year. FillDataset turns that result into the DataSet returned to
                    // the caller.
                    result = dlObj.FillDataset(DataLoadObj.GetPreviousMonthInformationDataTable(remoteClient, Assesseeid, PremiseId, monthId, fyear, out webexception));
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    dr = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                }
            } while (dr == DialogResult.Retry);
            return result;
        }

    }
}
