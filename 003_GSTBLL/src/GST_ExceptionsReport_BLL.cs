/*
 * Builds and saves a batch of exceptions-report records and reads current month data for an
 * assessee, premise and financial year. AddGst_ExceptionsReport clones DataGST_ExceptionsReport
 * into ptchild and takes a new entity from genericMethod.GetgetExceptionReports.
 * AddExceptionsReportRecord moves ptchild into ptlist, and InsertExceptionsReport serializes
 * ptlist and saves it through objExcepReportDALC.SaveData. Both remote methods connect, call,
 * close and break, and run again only when the socket-error handler returns Retry.
 */
using System;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using WebtelException;
using System.Collections.Generic;

namespace GSTBLL
{
    /// <summary>
    /// Class "GST_ExceptionsReport_BLL" 
    /// This class handles all the business logic for "GST_ExceptionsReport"
    /// </summary>
    public partial class GST_ExceptionsReport_BLL : bll_UtilFunction
    {
        #region "Class Level Declarations"

        private WebtelException.WebtelException webexception;
        /// <summary>
        /// Loop condition for both remote methods; only the value returned by exHandler.handle can
        /// set it to Retry.
        /// </summary>
        private DialogResult retException;
        /// <summary>
        /// Records waiting for InsertExceptionsReport; they are cleared only after a save that
        /// reports success.
        /// </summary>
        List<EntityPChild> ptlist;
        EntityPChild ptchild;

        #endregion

        #region "Form and Generter Property Declarations"

        /// <summary>
        /// Replaced after each clone; the as cast makes it null when GetgetExceptionReports returns
        /// some other type.
        /// </summary>
        public Gst_ExceptionsReport DataGST_ExceptionsReport;

        #endregion

        #region "Constructor"

        /// <summary>
        /// This is a constructor for "GST_ExceptionsReport_BLL" class
        /// </summary>

        public GST_ExceptionsReport_BLL()
        {
            ptlist = new List<EntityPChild>();
            ptchild = new EntityPChild();

            DataGST_ExceptionsReport = new Gst_ExceptionsReport();

        }

        #endregion

        #region "Business Logic Methods"

        /// <summary>
        /// Must come before AddExceptionsReportRecord, since that method adds whatever ptchild
        /// holds at that moment.
        /// </summary>
        public void AddGst_ExceptionsReport()
        {
            genFun.CloneEntityAForChild(ptchild, DataGST_ExceptionsReport);
            DataGST_ExceptionsReport = genericMethod.GetgetExceptionReports() as Gst_ExceptionsReport;
        }

        public void AddExceptionsReportRecord()
        {
            genFun.Add(ptlist, ptchild);
            // A new ptchild keeps the next clone from writing into the record just added to
            // ptlist.
            ptchild = new EntityPChild() ;
        }


        /// <summary>
        /// Method to Insert "GST_ExceptionsReport"
        /// </summary>
       
        public bool InsertExceptionsReport(out WebtelException.WebtelException webexception)
        {
            // Stays false when the save throws and is not retried, and in that case ptlist keeps
            // its records.
            bool blnSuccess = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                // Serialization runs before connecting, so an error here is shown without opening
                // a connection.
                byte[] param = objmemstream.ConvertToByteArray(ptlist);
                bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);
                blnSuccess = objExcepReportDALC.SaveData(remoteClient, param, ref webexception);
                // Clearing only after success keeps a failed batch in place for another attempt.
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
                    // Set to None before the message so the loop ends even if an earlier pass left
                    // Retry.
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return blnSuccess;
           
        }


        /// <summary>
        /// Method to Get "GetCurrentMonthData"
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, out WebtelException.WebtelException webexception)
        {
            // Created before the loop so the caller gets an empty DataSet rather than null when
            // the call throws and is not retried.
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    // AssesseeId and PremiseId arrive as double and go to exceptionReportBLLObj
                    // unchanged together with Fyear.
                    ds = exceptionReportBLLObj.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, ref webexception);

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
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }
        #endregion
    }
}
