/*
 * Queues computation list entries and saves them with one data layer call, and reads computation
 * rows for an assessee, premise, year, month and dealer type. AddGST_ComputationListData puts the
 * filled entity into the current wrapper, and AddComputationListRecord queues it. The queue is
 * public and is not cleared after InsertComputationListData, so queued records stay and are sent
 * again by later inserts until a caller empties the list. Both database methods connect, call,
 * release, and offer a retry on socket errors.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using GSTEntity;
using WebtelException;
using GST_DAL;
using GSTUtility;
using System.Windows.Forms;
using System.Data;

namespace GSTBLL
{
    public partial class GST_ComputationListData_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Holds the last dialog answer. Both loops repeat only while it equals Retry.
        /// </summary>
        DialogResult dr;
        public GSTEntity.gst_ComputationListData DataGST__ComputationListData;
        /// <summary>
        /// Public, so callers can read or empty the pending entries; no method of this class clears
        /// it.
        /// </summary>
        public List<EntityPChild> ComputationDataList;
        EntityPChild entPChild;

        public GST_ComputationListData_BLL()
        {
            ComputationDataList = new List<EntityPChild>();
            entPChild = new EntityPChild();
            DataGST__ComputationListData = new gst_ComputationListData();
        }

        public void AddGST_ComputationListData()
        {
            // Sets the current wrapper's parent, then replaces the entity with a new one from the
            // data layer so the next entry is filled separately. Nothing is queued until
            // AddComputationListRecord runs.
            utl.PushDataEntityToParent(entPChild, DataGST__ComputationListData);
            DataGST__ComputationListData = dlObj.getGST_ComputationListDataEntity();
        }
      

        public void AddComputationListRecord()
        {
            // Queues the wrapper and points later pushes at the object returned by the data layer,
            // so the queued entry is not reached again.
            utl.AddEntityToList(ComputationDataList, entPChild);
            entPChild = dlObj.getParentChildEntity();
        }
        /// <summary>
        /// This funtion insert in database
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool InsertComputationListData(out WebtelException.WebtelException webexception)
        {
            bool result = false;
            // Created once, before the loop, so after a retry it holds what the data layer wrote
            // on the last attempt.
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    byte[] ByteArray;
                  
                    // Serializes every entry queued on this instance, including entries already
                    // sent by earlier inserts.
                    ByteArray = utl.GetByteArrayFromObject(ComputationDataList);
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    result = dlObj.AddUpdateComputationListData(remoteClient, ByteArray, out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // On a dropped socket, No becomes Ignore and false is returned on a first
                    // attempt. Otherwise the work is rolled back and repeated only if the answer
                    // was Retry.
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
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.InsertAssignService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// function to get records from gst_computationlistdata table to fill table in challan page
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="_DealerType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetData(long AssesseeId, long PremiseId, int Fyear, int MonthId, DealerType _DealerType, out WebtelException.WebtelException webexception)
        {
            // Starts from the data layer's AssemblyTable result, which is returned if no attempt
            // completes.
            DataSet dt = DataLoadObj.AssemblyTable();
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Filters rows by dealer type as well as by assessee, premise, year and month.
                    dt = DataLoadObj.GetDetailsFromComputationListData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, _DealerType, out webexception);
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
