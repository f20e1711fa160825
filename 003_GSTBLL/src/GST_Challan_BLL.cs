/*
 * Builds challan records with their detail rows and sends the queued records to the database for
 * insert, update or delete. It also reads a single challan, challan lists and the last challan for
 * an assessee, premise and year. A record is assembled by AddGST_Challan for the header and
 * AddGST_ChallanDetails for each detail row, then queued with AddChallanRecord. InsertChallan,
 * UpdateChallan and DeleteChallan all serialize the same entPChild_List, and none of them clears
 * it, so every record queued on this instance goes with each later call. All database methods
 * share the connect, call, release pattern and the retry dialog on socket errors.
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
    public partial class GST_Challan_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Holds the last dialog answer, shared by every database method on the instance. A loop
        /// repeats only while it equals Retry.
        /// </summary>
        DialogResult dr;
        /// <summary>
        /// The queue shared by InsertChallan, UpdateChallan and DeleteChallan. Nothing in this
        /// class empties it.
        /// </summary>
        List<EntityPChild> entPChild_List;
        /// <summary>
        /// The wrapper under construction: it gets its header from AddGST_Challan and its detail
        /// rows from AddGST_ChallanDetails until AddChallanRecord queues it.
        /// </summary>
        EntityPChild entPChild;

        public GSTEntity.GST_Challan DataGST_Challan;
        public GSTEntity.GST_ChallanDetails DataGST_ChallanDetails;
        public GSTEntity.GST_ChallanPayment DataGST_ChallanPaymnet;

        public GST_Challan_BLL()
        {
            entPChild_List = new List<EntityPChild>();
            entPChild = new EntityPChild();
            DataGST_Challan = new GSTEntity.GST_Challan();
            DataGST_ChallanDetails = new GSTEntity.GST_ChallanDetails();
            DataGST_ChallanPaymnet = new GSTEntity.GST_ChallanPayment();
        }

        public void AddGST_Challan()
        {
            // Sets the header of the current wrapper, then replaces DataGST_Challan with the
            // entity the data layer returns, so the caller fills a new header for the next record.
            utl.PushDataEntityToParent(entPChild, DataGST_Challan);
            DataGST_Challan = dlObj.getChallanEntity();
        }

        public void AddGST_ChallanDetails()
        {
            // Puts the detail row into the wrapper returned by getEntityPChildTOFill for the
            // current entPChild, not straight into entPChild. Each call adds one row. For example,
            // a header with three detail rows takes AddGST_Challan once, this method three times,
            // then AddChallanRecord.
            utl.PushDataEntityToChild(dlObj.getEntityPChildTOFill(entPChild), DataGST_ChallanDetails);
            DataGST_ChallanDetails = dlObj.getChallanDetailsEntity();
        }

        public void AddChallanRecord()
        {
            // Queues the finished wrapper and starts a new one from the data layer, so later
            // header and detail pushes do not reach the queued record.
            utl.AddEntityToList(entPChild_List, entPChild);
            entPChild = dlObj.getParentChildEntity();
        }

        #region "Insert Payment"
        /// <summary>
        /// This funtion insert challan details in database
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool InsertChallan(out WebtelException.WebtelException webexception)
        {
            bool result = false;
            // Created once, before the loop, so a retried attempt keeps whatever the data layer
            // last wrote into it.
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    byte[] ByteArray;
                    // Serializes the whole queue, including records already sent by earlier calls
                    // on this instance, because the list is not cleared after success.
                    ByteArray = utl.GetByteArrayFromObject(entPChild_List);
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    result = dlObj.AddChallan(remoteClient, ByteArray, out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // On a dropped socket, No becomes Ignore and the method returns the current
                    // result. Any other answer rolls back the client's work, and the loop repeats
                    // only if that answer was Retry.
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
                    // Non-socket errors are shown and not retried.
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.InsertChallan);
                    dr = DialogResult.Ignore;
                }

            } while (dr == DialogResult.Retry);
            return result;

        }
        #endregion

        /// <summary>
        /// Update Challan Details
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool UpdateChallan(out WebtelException.WebtelException webexception)
        {
            bool result = false;
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    byte[] ByteArray;
                    // Sends the same queue that InsertChallan uses, so the records to update must
                    // be queued through AddChallanRecord first.
                    ByteArray = utl.GetByteArrayFromObject(entPChild_List);
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    result = dlObj.UpdateChallan(remoteClient, ByteArray, out webexception);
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
                    // A failed update is reported with the adjustment update message and is not
                    // retried.
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.AdjustmentUpDateService);
                    dr = DialogResult.Ignore;
                }

            } while (dr == DialogResult.Retry);
            return result;

        }


        /// <summary>
        /// Delete Challan Details
        /// </summary>
        /// <param name="Id"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool DeleteChallan(long Id,out WebtelException.WebtelException webexception)
        {
            bool result = false;
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    // Marks the header with the given id and a delete flag of 1, then queues it
                    // through the normal header and record steps. The delete therefore travels in
                    // the same serialized list as any records already queued.
                    DataGST_Challan.AddIdValue(Id);
                    DataGST_Challan.DeleteRow = 1;
                    // These steps sit inside the loop, so each retried pass queues one more delete
                    // record before the list is serialized again. By then DataGST_Challan is the
                    // entity that AddGST_Challan put in its place.
                    AddGST_Challan();
                    AddChallanRecord();

                    byte[] ByteArray;
                    ByteArray = utl.GetByteArrayFromObject(entPChild_List);
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Returns the data layer's outcome for the serialized list. It stays false
                    // when the user declines a retry.
                    result = dlObj.DeleteChallan(remoteClient, ByteArray, out webexception);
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
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.DeleteService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// GET Challan Detail
        /// </summary>
        /// <param name="ChallanId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetChallanData(long ChallanId,ref WebtelException.WebtelException webexception)
        {
            // The empty DataSet returned when no attempt completes.
            DataSet dt = new DataSet();
            // Overwrites the ref argument, so its incoming value is never read.
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // The data layer receives webexception by ref, so after a retry it reflects
                    // only the last attempt.
                    dt = DataLoadObj.GetChallanDetail(remoteClient, ChallanId, ref webexception);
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

        /// <summary>
        /// GET Challan List
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetChallanList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // The empty DataSet returned if every attempt fails or the user declines a retry.
            DataSet dt = new DataSet();
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Filters by assessee, premise, financial year and month. Year comes before
                    // month in both this signature and the data layer call.
                    dt = DataLoadObj.GetChallanList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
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

        public DataSet GetLastChallanDetail(double AssesseeId, double PremiseId, int Fyear,  ref WebtelException.WebtelException webexception)
        {
            // The empty default, returned when the data layer call never completes.
            DataSet dt = new DataSet();
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Uses the same assessee, premise and year filter as GetChallanList but no
                    // month, and returns the data layer's last-challan detail.
                    dt = DataLoadObj.GetLastChallanDetail(remoteClient, AssesseeId, PremiseId, Fyear, ref webexception);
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

        public DataSet GetChallanList1(double AssesseeId, double PremiseId, int Fyear,  ref WebtelException.WebtelException webexception)
        {
            DataSet dt = new DataSet();
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Takes the same arguments as GetLastChallanDetail but calls the data layer's
                    // GetChallanList1 for that year.
                    dt = DataLoadObj.GetChallanList1(remoteClient, AssesseeId, PremiseId, Fyear,  ref webexception);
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
