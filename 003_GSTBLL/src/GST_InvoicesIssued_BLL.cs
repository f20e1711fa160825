/*
 * Handles issued invoices: builds a batch of invoice records, inserts or updates it, deletes by
 * ID, and reads invoice data for display, print, quarterly checks and GSTR1. A record passes from
 * DataEntGST_InvoicesIssued into ObjEPC through AddDataEntGST_InvoicesIssued_ToObjEPC_Parent, then
 * into lstEPC through AddObjEPC_TolstEPC. Insert and UpdateInvoiceIssued both send lstEPC as one
 * compressed buffer. Each database method opens a connection, makes one DALC_GST_InvoicesIssued
 * call and closes it, inside a loop that repeats only when the user picks Retry after a socket
 * error. Read methods default to an empty DataSet and boolean methods to false.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using BrasatiaException;
using GSTUtility;

#endregion

namespace GSTBLL
{
    public partial class GST_InvoicesIssued_BLL : bll_UtilFunction
    {
        #region Fields (5) 

        private BrasatiaException.BrasatiaException dbException;
        /// <summary>
        /// Shared by every method's retry loop. Each catch sets it before the loop test reads it,
        /// and the success path leaves through break, so a value left by an earlier call never
        /// causes a repeat.
        /// </summary>
        private DialogResult dbDialogResult;
        public EntityPChild ObjEPC;
        /// <summary>
        /// Neither Insert nor UpdateInvoiceIssued clears this list, so queued records remain after
        /// either call.
        /// </summary>
        private List<EntityPChild> lstEPC;
        public GST_InvoicesIssued DataEntGST_InvoicesIssued;

        #endregion Fields 

        #region Constructors (1) 

        public GST_InvoicesIssued_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_InvoicesIssued = new GST_InvoicesIssued();
        }

        #endregion Constructors 

        #region Methods (10) 

        // Public Methods (10) 

        public void AddDataEntGST_InvoicesIssued_ToObjEPC_Parent()
        {
            BLLDataProvider.SetDataInEntity(ObjEPC, this.DataEntGST_InvoicesIssued);
            // The data object is reset after the copy, so the next record starts from an empty
            // instance from the data layer.
            DataEntGST_InvoicesIssued = dalc.GetEmptyGST_InvoicesIssued();
        }

        public void AddObjEPC_TolstEPC()
        {
            GenFunc.AddObjectToCollection<EntityPChild>(lstEPC, ObjEPC);
            // A new ObjEPC is taken so the next record is built in a separate object from the one
            // just appended.
            ObjEPC = dalc.GetEmptyEntityPChild();
        }

        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool bResult = false;
            webexception = BrasatiaException.BrasatiaException.Default;

            do
            {
                try
                {
                    // The buffer is rebuilt from lstEPC on every pass, so a retry sends the list
                    // as it stands at that moment.
                    Byte[] byBufferObjects = GenFunc.CompressToBuffer(lstEPC);
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    // lstEPC is left as it is whatever the result. A later Insert or
                    // UpdateInvoiceIssued therefore sends these records again, together with any
                    // added since.
                    bResult = DALC_GST_InvoicesIssued.Insert(remoteClient, byBufferObjects, ref webexception);

                    dalc.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    // A network failure shows a retry or abort prompt. Retry runs the call again;
                    // abort returns the initial false.
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "Insert" + MessageConstants.ERROR_CLASSNAME + "GST_InvoicesIssued" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        /// <summary>
        /// webexception is ref here, unlike the out parameters of the other methods. Its incoming
        /// value is overwritten with Default at once, so the caller's value is never read.
        /// </summary>
        public DataSet GetInvoicedDataForPrint(double AssesseeID, double PremiseID, double FYear, double MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // This empty DataSet from the data layer is what the caller receives if the call
            // throws or the user aborts.
            DataSet bResult = dalc.GetEmptyDataSet();
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    // The four filters are doubles here, whereas IsSavedQtrly and GetGSTR1Data
                    // take long and int. They are passed on unchanged.
                    bResult = DALC_GST_InvoicesIssued.GetInvoicedDataForPrint(remoteClient, AssesseeID, PremiseID, FYear, MonthId, ref webexception);

                    dalc.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "GetInvoicedDataForPrint" + MessageConstants.ERROR_CLASSNAME + "GST_InvoicesIssued" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    // Setting None ends the loop at the test, so a general error is reported once
                    // and the empty DataSet is returned.
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        public DataSet GetInvoiceIssuedData(double AssesseeID, double PremiseID, double FYear, double MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet bResult = dalc.GetEmptyDataSet();
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    // Same inputs, defaults and retry flow as GetInvoicedDataForPrint, but routed
                    // to a different data-layer method.
                    bResult = DALC_GST_InvoicesIssued.GetInvoiceIssuedData(remoteClient, AssesseeID, PremiseID, FYear, MonthId, ref webexception);

                    dalc.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "GetInvoiceIssuedData" + MessageConstants.ERROR_CLASSNAME + "GST_InvoicesIssued" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        public bool DeleteInvoiceIssued(double ID, out BrasatiaException.BrasatiaException webexception)
        {
            bool bResult = false;
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    // Deletes by a single ID and does not touch lstEPC, so queued records are
                    // unaffected.
                    bResult = DALC_GST_InvoicesIssued.DeleteInvoiceIssued(remoteClient, ID, ref webexception);

                    dalc.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "DeleteInvoiceIssued" + MessageConstants.ERROR_CLASSNAME + "GST_InvoicesIssued" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        public bool UpdateInvoiceIssued(out BrasatiaException.BrasatiaException webexception)
        {
            bool bResult = false;
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    // The whole of lstEPC is sent, so the records to update must first be queued
                    // through the two Add methods, as for Insert.
                    Byte[] byBufferObjects = GenFunc.CompressToBuffer(lstEPC);
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    bResult = DALC_GST_InvoicesIssued.UpdateInvoiceIssued(remoteClient, byBufferObjects, ref webexception);

                    dalc.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "UpdateInvoiceIssued" + MessageConstants.ERROR_CLASSNAME + "GST_InvoicesIssued" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        public bool IsSavedQtrly(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            bool bResult = false;
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    // False comes back both when the data layer returns false and when the call
                    // fails or is abandoned, so false alone does not tell the two apart.
                    bResult = DALC_GST_InvoicesIssued.IsSavedQtrly(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

                    dalc.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "IsSavedQtrly" + MessageConstants.ERROR_CLASSNAME + "GST_InvoicesIssued" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        /// <summary>
        /// MonthId is a string here, unlike the int taken by the neighbouring methods. It is handed
        /// unchanged to GetDataQtrly.
        /// </summary>
        public DataSet GetDataQtrly(long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet bResult = dalc.GetEmptyDataSet();
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    bResult = DALC_GST_InvoicesIssued.GetDataQtrly(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

                    dalc.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "GetDataQtrly" + MessageConstants.ERROR_CLASSNAME + "GST_InvoicesIssued" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        public DataSet GetGSTR1Data(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet bResult = dalc.GetEmptyDataSet();
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    // Takes the same long and int filters as IsSavedQtrly but returns a DataSet.
                    // It stays the empty default on failure or abort.
                    bResult = DALC_GST_InvoicesIssued.GetGSTR1Data(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

                    dalc.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "GetGSTR1Data" + MessageConstants.ERROR_CLASSNAME + "GST_InvoicesIssued" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                // Reached only when the try block finished, so break skips the loop test and one
                // successful call ends the method.
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        #endregion Methods 
    }
}
