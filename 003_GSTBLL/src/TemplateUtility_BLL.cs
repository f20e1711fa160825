/*
 * Fetches template, master and report data from a remote service, one DataSet per method, and lets
 * the user retry after a network failure. Each method starts from an empty DataSet and loops: it
 * opens the inherited remoteClient on ClientDBName (the first two methods skip this), calls one
 * remote fetch with a webexception passed by reference, then closes the client. A SocketException
 * shows a prompt through eventfunction, and only an OK answer turns the shared result field into
 * Retry so the do-while runs again. Any other exception is logged and ends the loop. When the
 * fetch throws, the caller gets back the empty DataSet; GetExceptionHSN alone neither prompts nor
 * logs.
 */
using System;
using System.Data;
using BrasatiaException;
using System.Windows.Forms;
using GSTUtility;
using ExceptionManage;

namespace GSTBLL
{
    /// <summary>
    /// Every public method here follows the same try/catch retry loop, so a change to the retry
    /// rules has to be made in each method. remoteClient, eventfunction and ClientDBName are not
    /// declared in this class, so they come from bll_UtilFunction.
    /// </summary>
    public class TemplateUtility_BLL : bll_UtilFunction
    {

        /// <summary>
        /// This is shared by every method on this instance. Every catch of a loop sets it, and
        /// GetExceptionHSN resets it before its loop, so a Retry left here by an earlier call does
        /// not make a later call's loop repeat.
        /// </summary>
        DialogResult result;
        BrasatiaException.BrasatiaException excep;

        /// <summary>
        /// Unlike most methods here, this one calls the fetch without opening remoteClient first.
        /// webexception is an out parameter, so it holds a new instance even when every attempt
        /// fails.
        /// </summary>
        public DataSet GetBackupTempData(out BrasatiaException.BrasatiaException webexception)
        {
            // If the remote call throws on every attempt, this empty DataSet is what the caller
            // gets, not null.
            DataSet TempData = new DataSet();
            
            // Assigned once before the loop, so all retries in this call share this one instance
            // and anything the remote side writes into it carries over.
            webexception = new BrasatiaException.BrasatiaException();
            // The body always runs once, and it repeats only while the shared result field equals
            // Retry when the condition is checked.
            do
            {
                try
                {
                    // If this call throws, TempData keeps its previous value. After a retry it
                    // still holds the empty DataSet from the start.
                    TempData = remoteClient.GetBackup_Temp_Option_Data(ref webexception);
                    // Close runs only after the fetch has returned. Neither catch block calls it.
                    // If Close itself throws, TempData already holds the fetched data, and that
                    // data is returned.
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // Opens a prompt and waits for the user's choice. This is the only place in
                    // the method where the loop can be made to repeat.
                    result = eventfunction.ShowSocketException_MsgBox(this);
                    // Worked case: the first attempt hits a SocketException, the user clicks OK,
                    // result becomes Retry, the condition is true and a second attempt runs. If
                    // the prompt returned Retry itself, the else branch would close the form and
                    // the loop would still repeat.
                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        // The form is closed, but the method goes on. The loop ends, and the
                        // method returns the DataSet as it stands, which is empty unless a later
                        // step fails after the fetch.
                        eventfunction.CloseForm(this);
                    }
                    // Inside a do-while, continue jumps straight to the while condition, so
                    // whatever result holds now decides whether another attempt runs.
                    continue;
                }
                catch (Exception ex)
                {
                   // This declares a new local that hides the field, so the logger's answer does
                   // not decide whether the loop repeats. The field is reset below, so the loop
                   // ends.
                   DialogResult result = ExceptionLogger.LogError(this, ex, "");
                   this.result = DialogResult.None;
                    continue;
                }
                // On success, break skips the condition. A Retry left over from an earlier failed
                // attempt therefore cannot cause another fetch. It stays in the field after the
                // method returns.
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return TempData;
        }

        /// <summary>
        /// Like GetBackupTempData, this fetches without calling Open. The caller's webexception
        /// instance is passed through as it is and never replaced, so the caller sees whatever the
        /// remote side writes into it, on every attempt.
        /// </summary>
        public DataSet GetGlobalData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet MasterData = new DataSet();

            do
            {
                try
                {
                    // A failed attempt leaves MasterData as the empty DataSet. A successful one
                    // replaces it with the service's result.
                    MasterData = remoteClient.GetData_GlobalData(ref webexception);

                    remoteClient.Close();
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // Same prompt-and-retry handling as the other methods: OK leads to another
                    // attempt, and any other answer closes the form.
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Non-network failures are logged once each and are never retried. The caller
                    // receives the empty DataSet and learns of the failure only through
                    // webexception, if the service set it.
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return MasterData;
        }

        /// <summary>
        /// Opens the client on ClientDBName before each attempt, so a SocketException raised while
        /// opening is prompted and retried just like one from the fetch. DType and GSTVer are
        /// passed to the service unchanged.
        /// </summary>
        public DataSet GetComputationStructure(GSTUtility.DealerType DType, int GSTVer, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet MasterData = new DataSet();
            

            do
            {
                try
                {
                    // Open sits inside the try, so a retry reopens the connection each time. Close
                    // is skipped when the fetch throws.
                    remoteClient.Open(ClientDBName);
                    MasterData = remoteClient.GetData_ComputationStructureData(DType, GSTVer, ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // After the user answers, result holds either Retry (after OK) or the prompt's
                    // own result. The while condition reads it next.
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return MasterData;;
        }

        /// <summary>
        /// Fetches the dashboard's computation structure for the given RType. Unlike the other
        /// GetComputationStructure overloads, it takes no dealer type.
        /// </summary>
        public DataSet GetDashBoardComputationStructure(GSTUtility.ReturnType RType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet MasterData = new DataSet();
           

            do
            {
                try
                {
                    // Open, fetch and close all happen inside one try, so a failure at any of
                    // these steps goes through the same catch blocks.
                    remoteClient.Open(ClientDBName);
                    MasterData = remoteClient.GetData_DashBoardComputationStructureData(RType, ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

             return MasterData;
        }
        /// <summary>
        /// Takes no arguments other than webexception. The loop and its failure handling match the
        /// methods above.
        /// </summary>
        public DataSet GetReturnType(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet MasterData = new DataSet();
 

            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    MasterData = remoteClient.GetData_ReturnType(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // The shared field is overwritten here, so a value left by another method on
                    // this instance does not matter once a socket failure occurs.
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return MasterData; ;
        }
        /// <summary>
        /// Fetches registration type data. The caller's webexception is passed by reference and not
        /// reset between attempts.
        /// </summary>
        public DataSet GetRegTypeData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet MasterData = new DataSet();
          

            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    // This is the only step whose result is returned. Everything else in the try
                    // exists to open and close the connection around it.
                    MasterData = remoteClient.GetData_RegTypeData(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                   DialogResult result = ExceptionLogger.LogError(this, ex, "");
                   this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return MasterData; ;
        }

        /// <summary>
        /// Fetches bank master data with the same open–fetch–close sequence and the same
        /// retry-on-OK rule.
        /// </summary>
        public DataSet GetBankMasterData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet MasterData = new DataSet();
            

            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    MasterData = remoteClient.GetData_BankMasterData(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // The prompt is shown once for each failed attempt, so a user who keeps
                    // clicking OK keeps the loop going with no upper limit.
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return MasterData;
        }


        /// <summary>
        /// Fetches the full HSN list through GetData_AllHSNList. Unlike GetHSNListWithRate, the
        /// request takes no rate argument.
        /// </summary>
        public DataSet GetHSNList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet BalanceData = new DataSet();
            

            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    // After a retry succeeds, this assignment replaces the empty DataSet. A
                    // SocketException from Close after it leaves the fetched data in place for the
                    // next attempt, which will overwrite it.
                    BalanceData = remoteClient.GetData_AllHSNList(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

             
            return BalanceData;
        }
        /// <summary>
        /// CategoryId goes to the service as given. No check for null or empty happens here, so the
        /// service decides what such a value returns.
        /// </summary>
        public DataSet GetDocType(string CategoryId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet BalanceData = new DataSet();
            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    // The same CategoryId is sent on every retry, because the loop does not change
                    // any of its inputs.
                    BalanceData = remoteClient.GetData_Doctype(CategoryId, ref webexception);
                    remoteClient.Close();
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);
                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);


            return BalanceData;
        }

        /// <summary>
        /// Fetches HSN entries with their rates, using the same loop as GetSACListWithRate below.
        /// </summary>
        public DataSet GetHSNListWithRate(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet BalanceData = new DataSet();
            

            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    // webexception is passed by reference and is not reset before each attempt
                    // here, unlike in the methods further down.
                    BalanceData = remoteClient.GetData_HSNListWithRate(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }

        /// <summary>
        /// Fetches SAC entries with their rates. The structure matches GetHSNListWithRate, and only
        /// the remote call differs.
        /// </summary>
        public DataSet GetSACListWithRate(ref BrasatiaException.BrasatiaException webexception)
        {
             DataSet BalanceData = new DataSet();
            

            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    BalanceData = remoteClient.GetData_SACListWithRate(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return BalanceData;
        }

        /// <summary>
        /// Calls GetData_GetGSTR127CancelDates and returns whatever the service returns, or an
        /// empty DataSet if every attempt fails.
        /// </summary>
        public DataSet GetGSTRNDates(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet BalanceData = new DataSet();
            

            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    // The result is stored in BalanceData and returned as it is. No tables are
                    // checked or reshaped in this layer.
                    BalanceData = remoteClient.GetData_GetGSTR127CancelDates(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }

        /// <summary>
        /// Fetches UQC master data. Compare GetEwayUQCList, which calls a different remote method
        /// and also resets webexception.
        /// </summary>
        public DataSet GetUQCMasterData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet BalanceData = new DataSet();
            

            do
            {
                try
                {
                    remoteClient.Open(ClientDBName);
                    // A thrown exception leaves BalanceData as the empty DataSet from the top of
                    // the method.
                    BalanceData = remoteClient.GetData_UQCMasterData(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }

        /// <summary>
        /// From here on, most methods replace webexception inside the try. Each attempt, retries
        /// included, therefore hands the service a fresh instance, and the caller's original object
        /// is discarded.
        /// </summary>
        public DataSet GetEwayUQCList(ref BrasatiaException.BrasatiaException webexception)
        {
             DataSet BalanceData = new DataSet();

            do
            {
                try
                {
                    // Being inside the loop, this runs before every attempt, so errors recorded on
                    // a failed attempt are not carried into the next one.
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    // Calls GetData_EWAY_UOMMaster. A failure here leaves the fresh webexception
                    // from this attempt in the caller's reference.
                    BalanceData = remoteClient.GetData_EWAY_UOMMaster(ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }

        /// <summary>
        /// Fetches through GetData_FormType with the given form type and returns the service's
        /// DataSet unchanged.
        /// </summary>
        public DataSet GetAuditRportTable(GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet BalanceData = new DataSet();

            do
            {
                try
                {
                    // Resetting before Open means a retry after a socket failure starts with an
                    // empty webexception and not the one from the failed attempt.
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    BalanceData = remoteClient.GetData_FormType(objFormType, ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }

        /// <summary>
        /// get Disable cells
        /// </summary>
        public DataSet GetDisableCells(GSTUtility.FormType objFormType, int Tableid, ref BrasatiaException.BrasatiaException webexception)
        {

            // The service receives both the form type and Tableid. The same pair is sent on each
            // retry.
            DataSet BalanceData = new DataSet();

            do
            {
                try
                {
                    // Like the other methods below GetEwayUQCList, this replaces the caller's
                    // webexception on each attempt.
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    BalanceData = remoteClient.GetData_DisableCells(objFormType,Tableid, ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                   DialogResult result = ExceptionLogger.LogError(this, ex, "");
                   this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }

        /// <summary>
        /// FinancialYear defaults to 0 when the caller leaves it out. It goes to the service before
        /// webexception, and 0 is passed through unchanged.
        /// </summary>
        public DataSet GetJsonTemplate(GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception, int FinancialYear = 0)
        {
            DataSet ds = new DataSet();

            do
            {
                try
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    // Whatever meaning FinancialYear = 0 has is settled by the service, because
                    // nothing here treats it differently.
                    ds = remoteClient.GetData_JsonTemplate(objFormType, FinancialYear, ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                   DialogResult result = ExceptionLogger.LogError(this, ex, "");
                   this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return ds;
        }

        /// <summary>
        /// This overload takes a ReturnType instead of a version number and calls
        /// GetData_ComputationStructure, a different remote method from the other overload.
        /// </summary>
        public DataSet GetComputationStructure(GSTUtility.DealerType DType, GSTUtility.ReturnType SummaryType,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();


            do
            {
                try
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    // DType and SummaryType go to the service unchanged, and the returned DataSet
                    // becomes the method's result.
                    ds = remoteClient.GetData_ComputationStructure(DType, SummaryType, ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return ds;
        }


        /// <summary>
        /// Fetches video help data through the same reset-open-fetch-close sequence used by the
        /// methods around it.
        /// </summary>
        public DataSet GetVideoHelp(ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet BalanceData = new DataSet();

            do
            {
                try
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    BalanceData = remoteClient.GetData_VideoHelp(ref webexception);
                    remoteClient.Close();


                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // Follows the same prompt rules as the other methods: OK leads to another
                    // attempt, and any other answer closes the form.
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                        
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
 
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }

        /// <summary>
        /// This is the only method here that resets the shared result field before its loop and
        /// shows no prompt or log on failure, so the caller sees only an empty DataSet.
        /// </summary>
        public DataSet GetExceptionHSN(ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet OutwardExceptionHsn = new DataSet();

            result = DialogResult.None;
            do
            {
                try
                {
                    // Replaced on each pass. Since the loop cannot repeat here, this amounts to
                    // one fresh instance for each call.
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    OutwardExceptionHsn = remoteClient.GetExceptionHSN(ref webexception);
                    remoteClient.Close();


                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // No prompt is shown here, so the shared field is not changed. It was reset
                    // before the loop, so the loop ends.
                    continue;
                }
                catch (Exception ex)
                {
                    // Non-network failures are not logged either. The loop ends, and the caller
                    // receives the empty DataSet together with whatever the remote call wrote into
                    // webexception before it threw.
                    continue;
                }
                // Success breaks out straight away. In practice the body runs once for each call.
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return OutwardExceptionHsn;
        }

        /// <summary>
        /// Fetches the video list. It uses the prompted retry loop, unlike GetExceptionHSN just
        /// above.
        /// </summary>
        public DataSet GetVideoList(ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet BalanceData = new DataSet();

            do
            {
                try
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    // On success this result replaces the empty DataSet. A failure before this
                    // assignment leaves the empty one to be returned.
                    BalanceData = remoteClient.GetData_VideoList(ref webexception);
                    remoteClient.Close();


                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }

        /// <summary>
        /// queryType goes to GetDynamicReportData as given. No range is checked here, so the
        /// service decides what an unknown value returns.
        /// </summary>
        public DataSet GetDynamicReportData(int queryType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet BalanceData = new DataSet();

            do
            {
                try
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    remoteClient.Open(ClientDBName);
                    // The same queryType is sent on every retry. The shared result field decides
                    // whether a retry happens.
                    BalanceData = remoteClient.GetDynamicReportData(queryType, ref webexception);
                    remoteClient.Close();

                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    result = eventfunction.ShowSocketException_MsgBox(this);

                    if (result == DialogResult.OK)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        eventfunction.CloseForm(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // As elsewhere, this local hides the field, so the logger's result does not
                    // control the loop; the field is reset below, so the loop ends.
                    DialogResult result = ExceptionLogger.LogError(this, ex, "");
                    this.result = DialogResult.None;
                    continue;
                }
                // Reached only when open, fetch and close all succeeded, so this is the single
                // path that returns service data without a prior failure.
                break;
            } while (result == System.Windows.Forms.DialogResult.Retry);

            return BalanceData;
        }
    }

}
