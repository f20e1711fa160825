/*
 * Queues challan tax-paid entities and saves them in one call, deletes a record by id, and loads
 * challan data. Building a record takes two steps in order: AddDataEntGST_ChallanTaxPaid_Parent
 * puts the filled entity into the current wrapper, then AddChallanToList queues that wrapper.
 * Insert serializes the queue, sends it, and clears it only on success. Each database method
 * connects, calls the data layer and releases the connection. A socket error offers a retry, and
 * any other error is shown once and ends the call.
 */
using System;
using System.Collections.Generic;
using WebtelException;
using GSTUtility;
using System.Windows.Forms;
using GSTEntity;
using GST_DAL;
using System.Data;

namespace GSTBLL
{
    public partial class GST_ChallanTaxPaid_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Holds the last dialog answer. The database loops repeat only while it is Retry, and the
        /// other-error handlers force it to Ignore.
        /// </summary>
        DialogResult dr;

        EntityPChild entPChild;
        /// <summary>
        /// Holds the wrappers queued by AddChallanToList until Insert sends them. After a failed
        /// insert they stay in the list and are sent again by the next Insert.
        /// </summary>
        List<EntityPChild> entPChild_List;

        public GSTEntity.GST_ChallanTaxPaid DataEntGST_ChallanTaxPaid;

        public GST_ChallanTaxPaid_BLL()
        {
            entPChild_List = new List<EntityPChild>();
            entPChild = new EntityPChild();
            DataEntGST_ChallanTaxPaid = new GSTEntity.GST_ChallanTaxPaid();
        }

        public void AddDataEntGST_ChallanTaxPaid_Parent()
        {
            // Only sets the parent of the current wrapper; nothing is queued until
            // AddChallanToList runs. The entity field is then replaced, so the caller fills a new
            // object for the next record.
            utl.PushDataEntityToParent(entPChild, DataEntGST_ChallanTaxPaid);
            DataEntGST_ChallanTaxPaid = dlObj.getTaxPaidEntity();
        }


        public void AddChallanToList()
        {
            utl.AddEntityToList(entPChild_List, entPChild);
            // Leaves the queued wrapper as it is and points later pushes at the object returned
            // here.
            entPChild = dlObj.getParentChildEntity();
        }


        /// <summary>
        /// This funtion insert Challan Tax Paid details in database
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool Insert(out WebtelException.WebtelException webexception)
        {
            bool result = false;
            do
            {
                // Reset on each pass, so the out value reflects only the final attempt.
                webexception = utl.GetNewException();
                try
                {
                    byte[] ByteArray;
                    ByteArray = utl.GetByteArrayFromObject(entPChild_List);
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);

                    result = dlObj.AddUpdateChallanTaxPaid(remoteClient, ByteArray, out webexception);
                    if (result)
                    {
                        entPChild_List.Clear();
                    }
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // On a socket error, a No answer becomes Ignore and ends the loop with result
                    // still false. Any other answer rolls back first, and the loop repeats only on
                    // Retry.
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
                    // Other exceptions are shown to the user and end the loop without a retry.
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.InsertSarvice);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// Deletes directly by the string id without using the queue, so pending wrappers are not
        /// sent or changed.
        /// </summary>
        public bool Delete(string Id, out WebtelException.WebtelException webexception)
        {
            bool result = false;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    result = dlObj.GST_ChallanTaxPaidDelete(remoteClient, Id, out webexception);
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
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.InsertSarvice);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return result;
        }

        public DataSet GetChallanData(out WebtelException.WebtelException webexception)
        {
            // Stays null if no attempt completes, so a caller that reads it without a check gets
            // null.
            DataSet dt = null;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dt = DataLoadObj.GetChallanData(remoteClient, out webexception);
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
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return dt;
        }
    }
}
