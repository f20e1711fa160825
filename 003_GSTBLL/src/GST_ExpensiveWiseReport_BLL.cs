/*
 * Builds and saves a batch of expense-wise report records and reads current month data for an
 * assessee, premise and financial year. AddGst_ExpensiveWiseReport clones
 * DataGST_ExpensiveWiseReport into ptchild and takes a new entity from
 * genericMethod.GetGSTExpenseWiseReports. AddExpensiveWiseReportRecord moves ptchild into ptlist,
 * and InsertExpensiveWiseReport serializes the list. The same object, expensereportdallc, both
 * saves the batch through UpdateStoreProc and returns the month data, each call wrapped in
 * connect, call, close and a retry loop on socket errors.
 */
using System;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using WebtelException;
using System.Collections.Generic;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>
    /// Class "GST_ExpensiveWiseReport_BLL" 
    /// This class handles all the business logic for "GST_ExpensiveWiseReport"
    /// </summary>
    public partial class GST_ExpensiveWiseReport_BLL : bll_UtilFunction
    {
        #region "Class Level Declarations"

        private WebtelException.WebtelException webexception;
        /// <summary>
        /// Loop condition for both remote methods; only the value returned by exHandler.handle can
        /// set it to Retry.
        /// </summary>
        private DialogResult retException;
        /// <summary>
        /// Records waiting for InsertExpensiveWiseReport; they are cleared only after a send that
        /// reports success.
        /// </summary>
        List<EntityPChild> ptlist;
        EntityPChild ptchild;

        #endregion

        #region "Form and Generter Property Declarations"

        public Gst_ExpensiveWiseReport DataGST_ExpensiveWiseReport;

        #endregion

        #region "Constructor"

        /// <summary>
        /// This is a constructor for "GST_ExpensiveWiseReport_BLL" class
        /// </summary>

        public GST_ExpensiveWiseReport_BLL()
        {
            ptlist = new List<EntityPChild>();
            ptchild = new EntityPChild();

            DataGST_ExpensiveWiseReport = new Gst_ExpensiveWiseReport();

        }

        #endregion
        #region "Business Logic Methods"

        public void AddGst_ExpensiveWiseReport()
        {
            genFun.CloneEntityAForChild(ptchild, DataGST_ExpensiveWiseReport);
            // The as cast leaves this null when GetGSTExpenseWiseReports returns an object of
            // another type.
            DataGST_ExpensiveWiseReport = genericMethod.GetGSTExpenseWiseReports() as Gst_ExpensiveWiseReport;
        }

        public void AddExpensiveWiseReportRecord()
        {
            genFun.Add(ptlist, ptchild);
            // A new ptchild keeps the next clone from writing into the record just added to
            // ptlist.
            ptchild = new EntityPChild() ;
        }


        /// <summary>
        /// Method to Insert "GST_ExpensiveWiseReport"
        /// </summary>
       
        public bool InsertExpensiveWiseReport(out WebtelException.WebtelException webexception)
        {
            // Stays false when the send throws and is not retried, and in that case ptlist keeps
            // its records.
            bool blnSuccess = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                // Serialized before connecting, so a serialization error is shown without a
                // connection being opened.
                byte[] param = objmemstream.ConvertToByteArray(ptlist);
               
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    blnSuccess = expensereportdallc.UpdateStoreProc(remoteClient, param, ref webexception);
                    // Clearing only after success keeps a failed batch in place for another
                    // attempt.
                    if (blnSuccess)
                    {
                        ptlist.Clear();
                    }

                    DataBaseConnectionManager.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                    // Setting None ends the loop even if an earlier socket error left Retry.
                    retException = DialogResult.None;
                }
            } while (retException == DialogResult.Retry);
            return blnSuccess;
           
        }


        /// <summary>
        /// Method to Get "GetCurrentMonthData"
        /// </summary>        
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            // Created before the loop so the caller gets an empty DataSet, not null, when the read
            // throws and is not retried.
            DataSet ds = new DataSet();

            do
            {
                try
                {

                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    // AssesseeId and PremiseId arrive as double and go to
                    // expensereportdallc.GetCurrentMonthData unchanged together with Fyear.
                    ds = expensereportdallc.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, ref webexception);

                    DataBaseConnectionManager.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                    // Setting None ends the loop, and the empty DataSet is returned.
                    retException = DialogResult.None;
                }
            } while (retException == DialogResult.Retry);
            return ds;
        }

        #endregion
    }
}
