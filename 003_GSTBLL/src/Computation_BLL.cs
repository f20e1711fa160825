/*
 * Provides entry points that return GST computation, validation, invoice, debit/credit note,
 * dashboard, business unit, ISD and SEZ data, each wrapping one data-access call in the same retry
 * loop. Each method calls databaseLayer.Createdatabase with remoteClient and ClientDBName, then
 * makes a single data-access call that receives remoteClient and the caller's error holder by ref,
 * then calls objDalCommFun.ClseConn. A SocketException shows objErrorHandling.ShowNetworkError.
 * The answer Retry reruns the whole open, fetch and close sequence, while any other answer passes
 * the instance to objErrorHandling.CloseWindow and ends the loop. Any other exception is handed to
 * objErrorHandling.CatchBlock and ends the loop with the method's default value. The dialog answer
 * travels from the catch handler to the loop test through the instance field result, so two calls
 * running at once on one instance would read each other's answer.
 */
using System;
using System.Data;
using System.Linq;
using System.Net.Sockets;
using System.Windows.Forms;
using BrasatiaException;
using GSTUtility;
using GSTEntity;

namespace GSTBLL
{
    public partial class Computation_BLL : bll_UtilFunction
    {
        #region :: Constructor ::
        BrasatiaException.BrasatiaException exp;
        /// <summary>
        /// Shared by every method in this instance. It starts as DialogResult.None and is set in
        /// both catch handlers of every loop, so no loop repeats on a value left by an earlier
        /// call.
        /// </summary>
        System.Windows.Forms.DialogResult result;
        /// <summary>
        /// The constructor does no work, so remoteClient, ClientDBName, databaseLayer and the
        /// data-access objects that every method below uses get no set-up here.
        /// </summary>
        public Computation_BLL()
        {
        }
        #endregion :: Constructor ::


        #region :: Computation_GetData ::
        /// <summary>
        /// Fetches the main computation DataSet for a financial year, month, assessee and premise,
        /// forwarding every selector and flag unchanged to objComputationDALC.GetDataComputation.
        /// RefreshPartyType is declared after the out parameter but is passed ahead of
        /// webexception, so keep the two orders apart if either signature changes.
        /// </summary>
        public DataSet GetDataComputation(int Fyear, int MonthId, double Assesseeid, double PremiseId
                                                 , int ComputationType, int argtype, int Carry2AData, int Carry2ADate, int IsFrom2A2B
                                                 , out BrasatiaException.BrasatiaException webexception
                                                 , bool RefreshPartyType)
        {
            // Starts as an empty DataSet and is replaced only when the data-access call returns. A
            // failed attempt leaves it empty, so after a non-Retry failure the caller gets an
            // empty DataSet rather than null.
            DataSet ds = new DataSet();
            // An out parameter must be assigned before any return. It is created once, outside the
            // loop, so a retried attempt passes on whatever object the failed attempt left in it,
            // possibly one the data-access call replaced through ref.
            webexception = new BrasatiaException.BrasatiaException();
            // The body leaves by one of three paths: break after a clean open, fetch and close;
            // continue from the network handler with result equal to Retry, which runs the body
            // again; or continue with any other result, which ends the loop.
            do
            {
                try
                {
                    // Called at the start of every attempt, retries included, so each data-access
                    // call follows its own Createdatabase call on the same remoteClient.
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    // The error holder goes by ref so the data-access call can fill or replace it.
                    // This method does not inspect it and only hands it back to the caller.
                    ds = objComputationDALC.GetDataComputation(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ComputationType, argtype, Carry2AData, Carry2ADate, IsFrom2A2B, RefreshPartyType, ref webexception);
                    // Reached only if both earlier calls return normally. An exception in either
                    // jumps straight to a catch handler, and this call is skipped.
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    // The answer is stored in the shared field rather than a local because the
                    // while condition, which continue jumps to, reads the field.
                    result = objErrorHandling.ShowNetworkError(this);
                    // For Retry the field keeps the value Retry, so the while test passes and the
                    // whole attempt, Createdatabase included, runs again.
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        // Any answer other than Retry leaves result unequal to Retry, so after
                        // CloseWindow the loop ends and the method returns the empty DataSet.
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    // In a do-while, continue jumps to the condition, not to the top of the body,
                    // so this repeats the attempt only when result is Retry.
                    continue;
                }
                catch (System.Exception Ex)
                {
                    // The class and method names passed here label the error for the handler. The
                    // returned dialog answer is not used; result is reset, so the loop ends.
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetDataComputation");
                    result = DialogResult.None;
                    continue;
                }
                // Success leaves result untouched. break exits without testing it, so a Retry
                // stored by an earlier failed attempt cannot trigger one more fetch.
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            // Example: the first attempt throws SocketException, the user answers Retry, and the
            // second attempt succeeds. ds is then the second attempt's DataSet, and result still
            // holds Retry until a catch handler in a later call overwrites it.
            return ds;
        }
        #endregion :: Computation_GetData ::   

        #region :: Computation_GetData ::
        /// <summary>
        /// Same loop as GetDataComputation, but only year, month, assessee and premise are sent, to
        /// objComputationV2DALC.v2GetDataComputation. There is no computation type, carry-forward
        /// flag or party-type refresh.
        /// </summary>
        public DataSet GetDataComputationV2(int Fyear, int MonthId, double Assesseeid, double PremiseId
                                                 , out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = objComputationV2DALC.v2GetDataComputation(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    // Errors are reported under the method label GetDataComputationV2, so reports
                    // from this method can be told apart from those of GetDataComputation.
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetDataComputationV2");
                    result = DialogResult.None;
                    continue;
                }
                // Reached only when the try block finishes. Neither exception path gets here.
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            // As with every DataSet method in this class, the empty DataSet created above comes
            // back when the loop ends on an error.
            return ds;
        }
        #endregion :: Computation_GetData ::   

        #region :: Computation_GetData_Composition ::
        /// <summary>
        /// Reads the composition computation through
        /// objComposition_GetData_DALC.Computation_GetData_Composition. It takes the same four
        /// selectors as GetDataComputationV2 in the same order: year first, then month, assessee
        /// and premise.
        /// </summary>
        public DataSet GetDataComputation_Composition(int Fyear, int MonthId, double Assesseeid, double PremiseId
                                                 , out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = objComposition_GetData_DALC.Computation_GetData_Composition(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetDataComputation_Composition");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetData_Composition ::   

        #region :: Get Invoice Data ::
        /// <summary>
        /// Fetches one invoice by its long id. Although webexception is passed by ref, it is
        /// overwritten on entry, so the value the caller passes in is never read. The caller's
        /// variable ends with the new object or whatever the data-access call assigned to it.
        /// </summary>
        public DataSet GetInvoiceData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    // InvoiceId is the only selector forwarded; no assessee, premise or period is
                    // involved.
                    ds = objGet_InvoiceInfoDALC.GetInvoiceData(remoteClient, InvoiceId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    // Errors here are reported under the labels Billing_BLL and GetInvoiceData,
                    // not Computation_BLL, which matters when matching reports to this class.
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Billing_BLL", "GetInvoiceData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Get Invoice Data ::

        #region :: Computation_GetDebitCreditData ::
        /// <summary>
        /// Fetches one debit or credit note by a double NoteId through
        /// objComputation_GetDebitCreditDataDALC. As in GetInvoiceData, the incoming ref
        /// webexception is replaced before the call, so only its outgoing value matters.
        /// </summary>
        public DataSet GetDbCrData(double NoteId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = objComputation_GetDebitCreditDataDALC.GetDbCrData(remoteClient, NoteId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    // Reported under Billing_BLL and GetDebitCreditProdData, names that differ
                    // from this class and method.
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Billing_BLL", "GetDebitCreditProdData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Get Debit/Credit Data ::


        #region :: Ckeck Data Exist Or Not ::
        /// <summary>
        /// Checks for saved data for an assessee, premise, month and year, and returns the
        /// GST_CheckRecord built by the data-access call. FormType is optional with default 0, so
        /// callers that omit it query with 0.
        /// </summary>
        public GST_CheckRecord IfRecordExist(double AssesseeId, double PremiseId, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception, int FormType = 0)
        {
            // This fresh GST_CheckRecord is what the caller receives if the loop ends on an error,
            // so its field defaults, not a data-access answer, decide what a failed check reports.
            GST_CheckRecord _InfoResult = new GST_CheckRecord();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    // FormType is passed last, after ref webexception, matching the position it
                    // has in this method's own signature.
                    _InfoResult = objCheck_Record_Computation_DALC.IfRecordExist(remoteClient, AssesseeId, PremiseId, MonthId, Fyear, ref webexception, FormType);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    // Both labels passed to CatchBlock are IfRecordExist, so the class name
                    // Computation_BLL does not appear in reports from here.
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "IfRecordExist", "IfRecordExist");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            // After a failure this is the default record created above, not null.
            return _InfoResult;
        }
        #endregion :: Ckeck Data Exist Or Not ::

        #region :: Computation_GetData ::
        /// <summary>
        /// Gets GSTR1 dashboard data for one period, assessee and premise. It shares
        /// objComputationDashboardDALC with GetGSTR2DataForDashboard; the two methods differ only
        /// in the data-access method called and the label given to CatchBlock.
        /// </summary>
        public DataSet GetGSTR1DataForDashboard(int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = objComputationDashboardDALC.GetGSTR1DataForDashboard(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetGSTR1DataForDashboard");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetData ::

        #region :: Computation_GetData ::
        /// <summary>
        /// GSTR2 counterpart of GetGSTR1DataForDashboard, taking the same arguments in the same
        /// order.
        /// </summary>
        public DataSet GetGSTR2DataForDashboard(int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = objComputationDashboardDALC.GetGSTR2DataForDashboard(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetGSTR2DataForDashboard");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetData ::

        #region :: Computation_GetInvalidData  ::
        /// <summary>
        /// Fetches invalid records for the period, passing the GSTUtility.DealerType value through
        /// unchanged. Note the argument order: assessee and premise come before year and month,
        /// unlike GetDataComputation, which takes year and month first.
        /// </summary>
        public DataSet GetInvalidData(double Assesseeid, double PremiseId, int Fyear, int MonthId, GSTUtility.DealerType _DealerType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = objComputation_GetInvalidData_DALC.GetInvalidData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, _DealerType, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetInvalidData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetInvalidData  ::

        #region :: Computation_GetInvalidData  ::
        /// <summary>
        /// Lists business units for an assessee and premise. Here these ids are long, while most
        /// methods take them as double, and there is no period filter.
        /// </summary>
        public DataSet GetBusinessUnits(long Assesseeid, long PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = objComputation_BusinessUnits_DALC.GetBusinessUnits(remoteClient, Assesseeid, PremiseId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetBusinessUnits");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetInvalidData  ::

        #region :: Computation_GetInvalidData  ::
        /// <summary>
        /// Returns the answer of Check_InvalidData_DALC.CheckInvalidData. Because the result starts
        /// false, a call that ends on a network or other error also returns false, the same value
        /// as a clean negative answer.
        /// </summary>
        public bool CheckInvalidData(double Assesseeid, double PremiseId, int Fyear, int MonthId , out BrasatiaException.BrasatiaException webexception)
        {
            bool ret = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ret = Check_InvalidData_DALC.CheckInvalidData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "CheckInvalidData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            // Holds the answer of the last attempt whose data-access call returned, or false if
            // none did.
            return ret;
        }
        #endregion :: Computation_GetInvalidData  ::

        #region :: GSTComputation_GetInvalidData ::
        /// <summary>
        /// Quarterly form of CheckInvalidData. MonthId is a string here and is forwarded unchanged;
        /// no parsing or check of it happens in this method.
        /// </summary>
        public bool CheckInvalidDataQrtly(double AssesseeId, double PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            bool ret = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ret = Computation_CheckInvalidDataQrtlyDALC.CheckInvalidDataQrtly(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "CheckInvalidDataQrtly");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ret;
        }
        #endregion :: GST /Computation_GetInvalidData ::

        #region :: Computation_GetInvalidData  ::
        /// <summary>
        /// Composition form of CheckInvalidData, calling
        /// checkinvaliddatacompositionDALC.checkinvaliddatacomposition with the same arguments. It
        /// also returns false when the loop ends on an error.
        /// </summary>
        public bool CheckInvalidDataComposition(double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            bool ret = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ret = checkinvaliddatacompositionDALC.checkinvaliddatacomposition(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    // The method label is CheckInvalidData, the same one CheckInvalidData uses, so
                    // reports from the two methods cannot be told apart by label.
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "CheckInvalidData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ret;
        }
        #endregion :: Computation_GetInvalidData  ::

        #region :: Computation_GetInvalidSalesData  ::
        /// <summary>
        /// Returns invalid sales rows as a DataSet through the same Check_InvalidData_DALC object
        /// that CheckInvalidData uses for its yes-or-no answer.
        /// </summary>
        public DataSet GetInvalidSalesData(double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = Check_InvalidData_DALC.Computation_GetInvalidSalesData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetInvalidSalesData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetInvalidSalesData  ::

        #region :: Computation_GetInvalidPurchaseData  ::
        /// <summary>
        /// Returns invalid purchase rows after passing them through cnvrt_columns_DALC.cnvrt_pvals.
        /// </summary>
        public DataSet GetInvalidPurchaseData(double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    // The conversion runs inside the try, after the data-access call returns. If
                    // it throws, ds keeps its earlier value, ClseConn is skipped for that attempt,
                    // and the general handler ends the loop.
                    ds = cnvrt_columns_DALC.cnvrt_pvals(Check_InvalidData_DALC.Computation_GetInvalidPurchaseData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception));
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetInvalidPurchaseData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetInvalidPurchaseData  ::

        #region :: Computation_GetInvalidDrCrData  ::
        /// <summary>
        /// Dr/Cr counterpart of GetInvalidPurchaseData, with the same cnvrt_pvals step applied to
        /// the data-access result.
        /// </summary>
        public DataSet GetInvalidDrCrData(double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    // The two calls are nested in one expression, so the query completes before
                    // cnvrt_pvals runs, and both finish before ClseConn.
                    ds = cnvrt_columns_DALC.cnvrt_pvals(Computation_GetInvalidDrCrDataDALC.Computation_GetInvalidDrCrData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception));
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetInvalidDrCrData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetInvalidDrCrData  ::

        #region :: Computation_GetInvalidAdvanceData  ::
        /// <summary>
        /// Returns invalid advance rows from Fetch_Validate_Advances_DALC. Unlike the purchase and
        /// Dr/Cr methods, no cnvrt_pvals step is applied, so the DataSet comes back as the
        /// data-access call built it.
        /// </summary>
        public DataSet GetInvalidAdvanceData(double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = Fetch_Validate_Advances_DALC.GetInvalidAdvanceData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetInvalidAdvanceData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetInvalidAdvanceData  ::

        #region :: GST /Computation_GetInvalidDrCrData  ::
        /// <summary>
        /// GSTR2 Dr/Cr validation through Computation_ValidateGSTR2DrCrDataDALC, with no
        /// cnvrt_pvals step.
        /// </summary>
        public DataSet GetInvalidGSTR2DrCrData(double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = Computation_ValidateGSTR2DrCrDataDALC.GetInvalidGSTR2DrCrData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetInvalidGSTR2DrCrData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: GST /Computation_GetInvalidDrCrData  ::

        #region :: GST  Computation_GetInvalidAdvanceData  ::
        /// <summary>
        /// GSTR2 advance validation through Computation_ValidateGSTR2AdvancesDALC, taking the same
        /// arguments in the same order as GetInvalidGSTR2DrCrData.
        /// </summary>
        public DataSet GetInvalidGSTR2AdvanceData(double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = Computation_ValidateGSTR2AdvancesDALC.GetInvalidGSTR2AdvanceData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetInvalidGSTR2AdvanceData");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Computation_GetInvalidAdvanceData  ::

        #region :: GSTR4 Computation_GetInvalidData  ::
        /// <summary>
        /// GSTR4 purchase validation through Computation_ValidateGSTR4DALC. The selector order
        /// matches the other validation methods: assessee, premise, year, month.
        /// </summary>
        public DataSet GetGSTR4InvalidDataPurchase(double Assesseeid, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = Computation_ValidateGSTR4DALC.GetGSTR4InvalidDataPurchase(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetGSTR4InvalidDataPurchase");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion ::  GSTR4 Computation_GetInvalidData  ::

        #region :: GetDataComputationQtrly ::
        /// <summary>
        /// Quarterly computation fetch. Unlike GetDataComputation, MonthId is a string, and only
        /// ComputationType is forwarded, without any of the carry-forward or refresh flags.
        /// </summary>
        public System.Data.DataSet GetDataComputationQtrly(int Fyear, string MonthId, double Assesseeid, double PremiseId
                                                  , int ComputationType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    // ComputationType and the string MonthId are forwarded as given; this method
                    // checks neither value.
                    ds = GetDataComputationQtrlyDALC.GetDataComputationQtrly(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ComputationType, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    // Reported with GetdataComputationQtrlyBLL as the class label instead of
                    // Computation_BLL.
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "GetdataComputationQtrlyBLL", "GetDataComputationQtrly");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: GetDataComputation ::   

        #region :: Fetch ISD Data from RegData ::
        /// <summary>
        /// Fetches ISD data with long assessee and premise ids, in the order assessee, premise,
        /// year, month used by ISDCreditDistribution_DALC.GetDataComputationISD.
        /// </summary>
        public System.Data.DataSet GetDataComputationISD(long Assesseeid, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = ISDCreditDistribution_DALC.GetDataComputationISD(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetDataComputationISD");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Fetch ISD Data from RegData ::

        #region :: Fetch Common Information in Computation ::
        /// <summary>
        /// Fetches annual values for an assessee, premise, long year and state code. ProcedureName
        /// is forwarded to the data-access call as given, and this method does not check it.
        /// </summary>
        public DataSet GetComputationAnnualValue(long Assesseeid, long PremiseId, long args_fyear, string args_statecode, string ProcedureName, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            do
            {
                try
                {
                    // Unlike most methods here, webexception is recreated inside the try. Each
                    // attempt, retries included, therefore starts with a fresh object, and a retry
                    // never inherits what a failed attempt wrote.
                    webexception = new BrasatiaException.BrasatiaException();
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = Computation_AnnualValuesDALC.GetComputationAnnualValue(remoteClient, Assesseeid, PremiseId, args_fyear, args_statecode, ProcedureName,
                                                                        ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "GetComputationAnnualValue");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        #endregion :: Fetch Common Information in Computation ::

        #region :: Fetch Data from RegSHO ::
        /// <summary>
        /// Gets pending SEZ status rows for a year and month only. No assessee or premise is
        /// passed, so the selection rests on the period and on the database that Createdatabase
        /// opens.
        /// </summary>
        public DataSet Computation_GetPendingStatusRegSez(int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            do
            {
                try
                {
                    // As in GetComputationAnnualValue, this is reset on every attempt, so on any
                    // path that reaches the return, the caller sees the object from the last
                    // attempt.
                    webexception = new BrasatiaException.BrasatiaException();
                    bool b = databaseLayer.Createdatabase(remoteClient, ClientDBName);
                    ds = SEZ_ELDABEX_Refresh_DALC.Computation_GetPendingStatusRegSez(remoteClient, Fyear, MonthId, ref webexception);
                    objDalCommFun.ClseConn(remoteClient);
                }
                catch (SocketException)
                {
                    result = objErrorHandling.ShowNetworkError(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        objErrorHandling.CloseWindow(this); //Network not availablee, Close the form.
                    }
                    continue;
                }
                catch (System.Exception Ex)
                {
                    System.Windows.Forms.DialogResult errorResult = objErrorHandling.CatchBlock(this, Ex, objClsLoginInfo.UserName.ToString(), "Computation_BLL", "Computation_GetPendingStatusRegSez");
                    result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            // When the loop ends on an error, the caller receives the empty DataSet created before
            // the loop, paired with the last attempt's webexception.
            return ds;
        }
        #endregion :: Fetch Data from RegSHO ::


    }
}
