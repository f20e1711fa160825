/*
 * Moves GST 3B return data between callers and the gst_3b_DALC data layer. One method reads every
 * detail for a financial year, month, state, assessee id and premise id into a DataSet, and eleven
 * others each insert or delete one section and report a bool. Every method runs the same sequence
 * on remoteClient: ChangeDB to bll_UtilFunction.ClientDBName, the matching gst_3b_DALC call, then
 * ClosingConnection. A SocketException asks gst_UTillity.databaseconrefused for a DialogResult,
 * kept in the shared dialogResult field, and only selectgst_3balldetail loops on a Retry answer.
 * Any other exception has ex.Message appended to the caller's BrasatiaException. Neither catch
 * block rethrows, so data-call failures reach callers only through webexception and the return
 * value.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using BrasatiaException;
using System.Windows.Forms;
using GSTDALC;
using GSTUtility;
using System.Net.Sockets;



namespace GSTBLL
{
    public partial class GST_3b_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Every catch block below declares a local named objGstException. Inside that block the
        /// local hides this field, so the message handling there works on the local and leaves this
        /// field as it is.
        /// </summary>
        BrasatiaException.BrasatiaException objGstException;
        /// <summary>
        /// Kept as a field so the answer from the connection-refused prompt survives between catch
        /// blocks. The retry loop in selectgst_3balldetail reads it. Because it is not reset on entry,
        /// an earlier call's answer is still here when the next method starts.
        /// </summary>
        private DialogResult dialogResult;
        /// <summary>
        /// Backing field for USProcName. The property stores and returns it with no checks, so null
        /// or any string is accepted.
        /// </summary>
        private string prm_USProcName;
        public GST_3b_BLL()
        {
            // Each construction passes the class name and the constructor's signature text to
            // AuditTrailHandling.AuditTrail_Function. Nothing else is set here, so dialogResult
            // starts as DialogResult.None until a socket failure assigns it.
            GSTUtility.AuditTrailHandling.AuditTrail_Function("GST_3b_BLL", "GST_3b_BLL()");

        }
        public string USProcName
        {
            get
            {
                return prm_USProcName;
            }
            set
            {
                prm_USProcName = value;
            }
        }
        /// <summary>
        /// Selects transaction for GST 3b
        /// </summary>
        /// <param name="Fyear">financial year</param>
        /// <param name="Month">month</param>
        /// <param name="StateCode">state code</param>
        /// <param name="GSTAsseessId">gst assess id</param>
        /// <param name="GSTPremiseId">gst premise id</param>
        /// <param name="webexception">Exception id</param>
        public DataSet selectgst_3balldetail(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      out BrasatiaException.BrasatiaException webexception)
        {
            // Starts with the result of gst_TXN_3b.selectgst_3balldetail_Result(). It is replaced
            // only when a data-layer read returns, so if every attempt throws, the caller gets
            // this starting DataSet back.
            DataSet dsGST_3b = gst_TXN_3b.selectgst_3balldetail_Result();
            // Assigned before the loop so the out parameter has a value on every exit path,
            // including when the first attempt throws. A successful read then overwrites it
            // through the data call's own out argument.
            webexception = gst_UTillity.initialiseWebException();

            // Each pass either breaks after a successful read or sets dialogResult in a catch
            // block, and the loop repeats only for Retry. Example: pass 1 throws SocketException
            // and the answer is Retry, so processHandling runs and pass 2 starts; if pass 2
            // returns, break ends the loop with pass 2's DataSet. Had pass 1's answer been No, it
            // would become Abort and the starting DataSet from above would be returned.
            do
            {

                try
                {
                    // Runs on every pass, so a retried attempt switches remoteClient to
                    // ClientDBName again before it reads.
                    bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                    // The literal "GST3B" goes to the data layer between Month and StateCode.
                    // Every insert call in this class passes the same literal in that position;
                    // the delete calls do not.
                    dsGST_3b = gst_3b_DALC.selectgst_3balldetail(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId, out  webexception);
                    // Reached only when the read has returned. It comes before break, so on
                    // success the connection is closed before the loop exits.
                    gst_UTillity.ClosingConnection(remoteClient);
                    // Leaves the loop without testing dialogResult, so a Retry still held in the
                    // field from an earlier call cannot repeat a successful read.
                    break;
                }
                catch (SocketException socketexception)
                {
                    // The answer goes into the field rather than a local, so both the while
                    // condition and later calls on this instance see it.
                    dialogResult = gst_UTillity.databaseconrefused(this);
                    if (dialogResult == System.Windows.Forms.DialogResult.No)
                    {
                        // No is rewritten as Abort. Either value would end the loop, since only
                        // Retry repeats, but Abort is what the field keeps afterwards.
                        dialogResult = System.Windows.Forms.DialogResult.Abort;
                    }
                    else
                    {
                        // Every answer other than No lands here, Retry included. The loop then
                        // repeats only if that answer was Retry; any other answer ends it once
                        // processHandling returns.
                        gst_UTillity.processHandling(this);
                    }
                }
                catch (Exception ex)
                {
                    // A non-socket failure always stops the loop, even if an earlier pass of this
                    // call set Retry. For example, a socket failure answered with Retry, followed
                    // by any other exception on pass 2, ends after two passes.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;

                    // This local hides the objGstException field and starts out referring to the
                    // same object as webexception.
                    BrasatiaException.BrasatiaException objGstException = webexception;
                    // The text passed is the current message from gettingexceptionmessage followed
                    // directly by ex.Message, with no separator. If the current text is "A" and
                    // ex.Message is "B", "AB" is passed.
                    gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
                }

            } while (dialogResult == System.Windows.Forms.DialogResult.Retry);
            // Returns either the DataSet from the successful read or the starting DataSet from the
            // top of the method. Any error text travels in webexception.
            return dsGST_3b;

        }
        /// <summary>
        /// Insertgst_3bOutuptoreverse
        /// </summary>
        /// <returns>Status</returns>
        public bool Insertgst_3boutsuptoreverse(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception,
                                                      decimal a_totaltaxval,
                                                       decimal a_inttax,
                                                       decimal a_centax,
                                                       decimal a_statetax,
                                                       decimal a_cess,
                                                       decimal b_totaltaxval,
                                                       decimal b_inttax,
                                                       decimal b_centax,
                                                       decimal b_statetax,
                                                       decimal b_cess,
                                                       decimal c_totaltaxval,
                                                       decimal c_inttax,
                                                       decimal c_centax,
                                                       decimal c_statetax,
                                                       decimal c_cess,
                                                       decimal d_totaltaxval,
                                                       decimal d_inttax,
                                                       decimal ad_centax,
                                                       decimal d_statetax,
                                                       decimal d_cess,
                                                       decimal e_totaltaxval,
                                                       decimal e_inttax,
                                                       decimal e_centax,
                                                       decimal e_statetax,
                                                       decimal e_cess,
                                                       string FlagC1,
                                                       string FlagC2,
                       string FlagC3,
                       string FlagC4,
                       string FlagC5,
                       decimal FlagN1,
                       decimal FlagN2,
                       decimal FlagN3,
                       decimal FlagN4,
                       decimal FlagN5)
        {
            // Stays false unless the data-layer call returns, so any exception, socket or other,
            // makes this method return false.
            bool Status = false;
            // Replaces whatever the caller passed by ref, so an incoming exception object is not
            // kept. The data call then writes this parameter again through out.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Same database switch as the read method, done once because this method makes a
                // single attempt.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Forwards 25 amounts as five groups, a to e. Each group is in the order
                // totaltaxval, inttax, centax, statetax, cess, and the d group's centax is the
                // parameter ad_centax. The five FlagC strings and five FlagN decimals follow, all
                // passed by position and unchanged. The data-layer method is named
                // Insertgst_3bOutuptoreverse.
                Status = gst_3b_DALC.Insertgst_3bOutuptoreverse(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception,
                                                       a_totaltaxval,
                                                       a_inttax,
                                                       a_centax,
                                                       a_statetax,
                                                       a_cess,
                                                       b_totaltaxval,
                                                       b_inttax,
                                                       b_centax,
                                                       b_statetax,
                                                       b_cess,
                                                       c_totaltaxval,
                                                       c_inttax,
                                                       c_centax,
                                                       c_statetax,
                                                       c_cess,
                                                       d_totaltaxval,
                                                       d_inttax,
                                                       ad_centax,
                                                       d_statetax,
                                                       d_cess,
                                                       e_totaltaxval,
                                                       e_inttax,
                                                       e_centax,
                                                       e_statetax,
                                                       e_cess,
                                                       FlagC1,
                                                       FlagC2,
                       FlagC3,
                       FlagC4,
                       FlagC5,
                       FlagN1,
                       FlagN2,
                       FlagN3,
                       FlagN4,
                       FlagN5);
                // Called only on the success path, after Status holds the data layer's result.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // There is no loop here, unlike selectgst_3balldetail. Even a Retry answer leads
                // only to processHandling and a false return, so the caller must call again to
                // repeat the write. The answer stays in the shared dialogResult field.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No is stored as Abort, the same mapping the read method uses.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Runs for every answer other than No, without repeating the write.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // Local copy of the reference in webexception. It hides the class field of the
                // same name.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Appends ex.Message directly to the existing message text. This path leaves
                // dialogResult as it was, whereas the read method sets Abort here.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // True only when the data-layer call returned true; false on every exception path.
            return Status;
        }
        /// <summary>
        /// Insertgst_3bdetailsofinterstatesupofunper
        /// </summary>
        /// <returns>bool</returns>
        public bool Insertgst_3bdetailsofinterstatesupofunper(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception,
                                                      decimal pos,
                                                       decimal totaltaxval,
                                                       decimal inttax,
                                                       string FlagC1,
                                                       string FlagC2,
                       string FlagC3,
                       string FlagC4,
                       string FlagC5,
                       decimal FlagN1,
                       decimal FlagN2,
                       decimal FlagN3,
                       decimal FlagN4,
                       decimal FlagN5)
        {
            // False by default, as in Insertgst_3boutsuptoreverse; only a returned data-layer
            // result can make it true.
            bool Status = false;
            // The caller's ref value is discarded before any database work starts.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Database switch ahead of the single write attempt.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Forwards pos, totaltaxval and inttax in that order, then the ten flag values.
                // pos is typed decimal like the amounts. The three interstate insert methods share
                // this parameter list exactly and differ only in which data-layer method they
                // call.
                Status = gst_3b_DALC.Insertgst_3bdetailsofinterstatesupofunper(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception,
                                                       pos,
                                                       totaltaxval,
                                                       inttax,
                                                       FlagC1,
                                                       FlagC2,
                       FlagC3,
                       FlagC4,
                       FlagC5,
                       FlagN1,
                       FlagN2,
                       FlagN3,
                       FlagN4,
                       FlagN5);
                // Closes the connection only after the write has returned.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // The socket-failure answer goes to the shared field. Because nothing loops,
                // Status stays false whatever the answer.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No becomes Abort, matching the other methods.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Any other answer, Retry included, only calls processHandling; the write is
                    // not attempted again.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // Local that hides the field and starts as the same reference as webexception.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Appends ex.Message to the current text; dialogResult is not changed on this
                // path.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // False on any exception, otherwise whatever the data layer returned.
            return Status;
        }
        /// <summary>
        /// Insertgst_3bdetailsofinterstatesupofcompo
        /// </summary>
        /// <returns>Bool</returns>
        public bool Insertgst_3bdetailsofinterstatesupofcompo(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception,
                                                      decimal pos,
                                                       decimal totaltaxval,
                                                       decimal inttax,
                                                       string FlagC1,
                                                       string FlagC2,
                       string FlagC3,
                       string FlagC4,
                       string FlagC5,
                       decimal FlagN1,
                       decimal FlagN2,
                       decimal FlagN3,
                       decimal FlagN4,
                       decimal FlagN5)
        {
            // Holds false until the data-layer call returns a value.
            bool Status = false;
            // Resets webexception, dropping whatever the caller passed in by ref.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Switches remoteClient to ClientDBName before the single write.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Same argument layout as Insertgst_3bdetailsofinterstatesupofunper: pos,
                // totaltaxval, inttax, then the flags, with "GST3B" after Month. Only the target
                // data-layer method differs.
                Status = gst_3b_DALC.Insertgst_3bdetailsofinterstatesupofcompo(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception,
                                                       pos,
                                                       totaltaxval,
                                                       inttax,
                                                       FlagC1,
                                                       FlagC2,
                       FlagC3,
                       FlagC4,
                       FlagC5,
                       FlagN1,
                       FlagN2,
                       FlagN3,
                       FlagN4,
                       FlagN5);
                // Reached only when the write returned.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // The answer is stored for later readers of dialogResult; no retry follows in this
                // method.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No is kept as Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Every other answer goes to processHandling, after which the method returns
                    // false.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // Local that hides the class field, referring to the same object as webexception.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Existing message text plus ex.Message, joined with no separator.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // False after any exception, since the assignment to Status never completed.
            return Status;
        }
        /// <summary>
        /// Insertgst_3bdetailsofinterstatesupofuinholder
        /// </summary>
        public bool Insertgst_3bdetailsofinterstatesupofuinholder(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception,
                                                      decimal pos,
                                                       decimal totaltaxval,
                                                       decimal inttax,
                                                       string FlagC1,
                                                       string FlagC2,
                       string FlagC3,
                       string FlagC4,
                       string FlagC5,
                       decimal FlagN1,
                       decimal FlagN2,
                       decimal FlagN3,
                       decimal FlagN4,
                       decimal FlagN5)
        {
            // Starts false; set only by a returned data-layer call.
            bool Status = false;
            // Caller's ref value is replaced first.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Database switch before the write, as in the two sibling interstate methods.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Third of the three interstate inserts with identical parameters. Pass pos,
                // totaltaxval and inttax in that order, since all three are decimals and a swap
                // would not be caught by the compiler.
                Status = gst_3b_DALC.Insertgst_3bdetailsofinterstatesupofuinholder(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception,
                                                       pos,
                                                       totaltaxval,
                                                       inttax,
                                                       FlagC1,
                                                       FlagC2,
                       FlagC3,
                       FlagC4,
                       FlagC5,
                       FlagN1,
                       FlagN2,
                       FlagN3,
                       FlagN4,
                       FlagN5);
                // Runs only on the success path.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // Single attempt: a socket failure records the answer and the method returns
                // false.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No is turned into Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Other answers, Retry included, reach processHandling without another write.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // This local hides the field of the same name.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Adds ex.Message to the end of the existing exception text.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // Data layer's result, or false if anything threw.
            return Status;
        }
        /// <summary>
        /// deletegst_3bdetailsofinterstatesupofunper
        /// </summary>
        public bool deletegst_3bdetailsofinterstatesupofunper(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception)
        {
            // False unless the delete call returns true.
            bool Status = false;
            // Discards the caller's incoming ref value before deleting.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Switches the database before the single delete attempt.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Passes only the keys Fyear, Month, StateCode and the two ids. There is no
                // "GST3B" literal between Month and StateCode here, unlike the insert calls, so
                // the data-layer delete signatures are one argument shorter.
                Status = gst_3b_DALC.deletegst_3bdetailsofinterstatesupofunper(remoteClient, Fyear, Month,  StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception);
                // Closed only after the delete returned.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // The answer is kept in the shared field; the delete is not retried here.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No is stored as Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Any answer other than No calls processHandling, then the method returns
                    // false.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // Local that hides the class field and points at the same object as webexception.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Appends ex.Message to the current message; dialogResult keeps its earlier value.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // False on every exception path, otherwise the delete call's result.
            return Status;
        }
        /// <summary>
        /// deletegst_3bdetailsofinterstatesupofcompo
        /// </summary>
        public bool deletegst_3bdetailsofinterstatesupofcompo(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception)
        {
            // Holds false until the delete returns.
            bool Status = false;
            // Replaces the caller's ref argument with a fresh exception object.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Database switch before the delete.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Key-only delete, with the same arguments as
                // deletegst_3bdetailsofinterstatesupofunper; only the target data-layer method
                // differs.
                Status = gst_3b_DALC.deletegst_3bdetailsofinterstatesupofcompo(remoteClient, Fyear, Month, StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception);
                // Runs only after a returned delete.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // Socket failure: the answer is recorded and the method still returns false.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No becomes Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Other answers reach processHandling; there is no second attempt.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // The local hides the field.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Joins the existing text and ex.Message with no separator.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // Delete result, or false after any exception.
            return Status;
        }
        /// <summary>
        /// deletegst_3bdetailsofinterstatesupofuinholder
        /// </summary>
        public bool deletegst_3bdetailsofinterstatesupofuinholder(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception)
        {
            // False until the delete returns a value.
            bool Status = false;
            // Caller's ref value is overwritten here.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Switches remoteClient to ClientDBName first.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Third key-only delete; it takes the same five keys as the other two and no
                // "GST3B" argument.
                Status = gst_3b_DALC.deletegst_3bdetailsofinterstatesupofuinholder(remoteClient, Fyear, Month, StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception);
                // Reached only when the delete returned.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // Answer stored in dialogResult; no retry in this method.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No is recorded as Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Any other answer calls processHandling before the false return.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // Local hiding the class field.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Appends ex.Message after the existing exception text.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // False on any exception, else the delete call's result.
            return Status;
        }
        /// <summary>
        /// Insertgst_3beligibleitc
        /// </summary>
        public bool Insertgst_3beligibleitc(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception,
                                                      decimal a1_itax,
                                                       decimal a1_ctax,
                                                       decimal a1_stax,
                                                       decimal a1_cess,
                                                       decimal a2_itax,
                                                       decimal a2_ctax,
                                                       decimal a2_stax,
                                                       decimal a2_cess,
                                                       decimal a3_itax,
                                                       decimal a3_ctax,
                                                       decimal a3_stax,
                                                       decimal a3_cess,
                                                       decimal a4_itax,
                                                       decimal a4_ctax,
                                                       decimal a4_stax,
                                                       decimal a4_cess,
                                                       decimal a5_itax,
                                                       decimal a5_ctax,
                                                       decimal a5_stax,
                                                       decimal a5_cess,
                                                       decimal b1_itax,
                                                       decimal b1_ctax,
                                                       decimal b1_stax,
                                                       decimal b1_cess,
                                                       decimal b2_itax,
                                                       decimal b2_ctax,
                                                       decimal b2_stax,
                                                       decimal b2_cess,
                                                       decimal c_itax,
                                                       decimal c_ctax,
                                                       decimal c_stax,
                                                       decimal c_cess,
                                                       decimal d1_itax,
                                                       decimal d1_ctax,
                                                       decimal d1_stax,
                                                       decimal d1_cess,
                                                       decimal d2_itax,
                                                       decimal d2_ctax,
                                                       decimal d2_stax,
                                                       decimal d2_cess,
                                                       string FlagC1,
                                                       string FlagC2,
                       string FlagC3,
                       string FlagC4,
                       string FlagC5,
                       decimal FlagN1,
                       decimal FlagN2,
                       decimal FlagN3,
                       decimal FlagN4,
                       decimal FlagN5)
        {
            // Stays false unless the data-layer write returns.
            bool Status = false;
            // The incoming ref value is discarded.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Database switch before the single write.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Forwards 40 amounts in ten groups, a1 to a5, b1, b2, c, d1 and d2. Each group is
                // in the order itax, ctax, stax, cess, then the ten flag values follow. Every
                // amount is a decimal, so shifting one argument moves all later amounts into the
                // wrong position without a compile error.
                Status = gst_3b_DALC.Insertgst_3beligibleitc(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception,
                                                      a1_itax,
                                                       a1_ctax,
                                                       a1_stax,
                                                       a1_cess,
                                                       a2_itax,
                                                       a2_ctax,
                                                       a2_stax,
                                                       a2_cess,
                                                       a3_itax,
                                                       a3_ctax,
                                                       a3_stax,
                                                       a3_cess,
                                                       a4_itax,
                                                       a4_ctax,
                                                       a4_stax,
                                                       a4_cess,
                                                       a5_itax,
                                                       a5_ctax,
                                                       a5_stax,
                                                       a5_cess,
                                                       b1_itax,
                                                       b1_ctax,
                                                       b1_stax,
                                                       b1_cess,
                                                       b2_itax,
                                                       b2_ctax,
                                                       b2_stax,
                                                       b2_cess,
                                                       c_itax,
                                                       c_ctax,
                                                       c_stax,
                                                       c_cess,
                                                       d1_itax,
                                                       d1_ctax,
                                                       d1_stax,
                                                       d1_cess,
                                                       d2_itax,
                                                       d2_ctax,
                                                       d2_stax,
                                                       d2_cess,
                                                       FlagC1,
                                                       FlagC2,
                       FlagC3,
                       FlagC4,
                       FlagC5,
                       FlagN1,
                       FlagN2,
                       FlagN3,
                       FlagN4,
                       FlagN5);
                // Closed only after the write returned.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // The socket-failure answer goes to the shared field, and Status stays false.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No is mapped to Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Every other answer runs processHandling; the write is not repeated.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // Local that hides the class field of the same name.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Existing message plus ex.Message; dialogResult is left unchanged here.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // False after any exception, otherwise the data layer's result.
            return Status;
        }
        /// <summary>
        /// Insertgst_3bexmnilnongst
        /// </summary>
        public bool Insertgst_3bexmnilnongst(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception,
                                                      decimal exempt_interstate,
                                                       decimal exempt_intrastate,
                                                       decimal non_interstate,
                                                       decimal non_intrastate,
                                                       string FlagC1,
                                                       string FlagC2,
                       string FlagC3,
                       string FlagC4,
                       string FlagC5,
                       decimal FlagN1,
                       decimal FlagN2,
                       decimal FlagN3,
                       decimal FlagN4,
                       decimal FlagN5)
        {
            // False until the write returns.
            bool Status = false;
            // Replaces the caller's ref exception object.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Database switch first.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Forwards four amounts in the order exempt_interstate, exempt_intrastate,
                // non_interstate, non_intrastate, then the flags. Inter and intra alternate within
                // each pair, so keep that order when calling.
                Status = gst_3b_DALC.Insertgst_3bexmnilnongst(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception,
                                                      exempt_interstate,
                                                       exempt_intrastate,
                                                       non_interstate,
                                                       non_intrastate,
                                                       FlagC1,
                                                       FlagC2,
                       FlagC3,
                       FlagC4,
                       FlagC5,
                       FlagN1,
                       FlagN2,
                       FlagN3,
                       FlagN4,
                       FlagN5);
                // Only on the success path.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // No retry loop: the answer is recorded and false is returned.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No is stored as Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Other answers go to processHandling.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // The local hides the class field.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Appends ex.Message to the existing text with no separator.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // False on any exception path.
            return Status;
        }
        /// <summary>
        /// Insertgst_3bpaymentoftax
        /// </summary>
        public bool Insertgst_3bpaymentoftax(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception,
                                                      decimal int_taxpayable,
                                                       decimal int_inttax,
                                                       decimal int_centax,
                                                       decimal int_sttax,
                                                       decimal int_cess,
                                                       decimal int_taxpaidtds,
                                                       decimal int_taxpaidcash,
                                                       decimal int_interest,
                                                       decimal int_latefee,
                                                       decimal cen_taxpayable,
                                                       decimal cen_inttax,
                                                       decimal cen_centax,
                                                       decimal cen_sttax,
                                                       decimal cen_cess,
                                                       decimal cen_taxpaidtds,
                                                       decimal cen_taxpaidcash,
                                                       decimal cen_interest,
                                                       decimal cen_latefee,
                                                       decimal st_taxpayable,
                                                       decimal st_inttax,
                                                       decimal st_centax,
                                                       decimal st_sttax,
                                                       decimal st_cess,
                                                       decimal st_taxpaidtds,
                                                       decimal st_taxpaidcash,
                                                       decimal st_interest,
                                                       decimal st_latefee,
                                                       decimal cess_taxpayable,
                                                       decimal cess_inttax,
                                                       decimal cess_centax,
                                                       decimal cess_sttax,
                                                       decimal cess_cess,
                                                       decimal cess_taxpaidtds,
                                                       decimal cess_taxpaidcash,
                                                       decimal cess_interest,
                                                       decimal cess_latefee,
                                                       string FlagC1,
                                                       string FlagC2,
                       string FlagC3,
                       string FlagC4,
                       string FlagC5,
                       decimal FlagN1,
                       decimal FlagN2,
                       decimal FlagN3,
                       decimal FlagN4,
                       decimal FlagN5)
        {
            // Stays false unless the write returns.
            bool Status = false;
            // The caller's ref value is dropped here.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Switches the database before writing.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // Forwards 36 amounts in four groups, int, cen, st and cess. Each group has nine
                // values in the order taxpayable, inttax, centax, sttax, cess, taxpaidtds,
                // taxpaidcash, interest, latefee, and the ten flag values follow. This is the
                // longest positional list in the class, so match the data-layer order exactly.
                Status = gst_3b_DALC.Insertgst_3bpaymentoftax(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception,
                                                      int_taxpayable,
                                                       int_inttax,
                                                       int_centax,
                                                       int_sttax,
                                                       int_cess,
                                                       int_taxpaidtds,
                                                       int_taxpaidcash,
                                                       int_interest,
                                                       int_latefee,
                                                       cen_taxpayable,
                                                       cen_inttax,
                                                       cen_centax,
                                                       cen_sttax,
                                                       cen_cess,
                                                       cen_taxpaidtds,
                                                       cen_taxpaidcash,
                                                       cen_interest,
                                                       cen_latefee,
                                                       st_taxpayable,
                                                       st_inttax,
                                                       st_centax,
                                                       st_sttax,
                                                       st_cess,
                                                       st_taxpaidtds,
                                                       st_taxpaidcash,
                                                       st_interest,
                                                       st_latefee,
                                                       cess_taxpayable,
                                                       cess_inttax,
                                                       cess_centax,
                                                       cess_sttax,
                                                       cess_cess,
                                                       cess_taxpaidtds,
                                                       cess_taxpaidcash,
                                                       cess_interest,
                                                       cess_latefee,
                                                       FlagC1,
                                                       FlagC2,
                       FlagC3,
                       FlagC4,
                       FlagC5,
                       FlagN1,
                       FlagN2,
                       FlagN3,
                       FlagN4,
                       FlagN5);
                // Closed only after a returned write.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // The socket answer is kept in dialogResult; this method does not retry.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No becomes Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Any other answer goes to processHandling before the false return.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // Local that hides the field, referring to the same object as webexception.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Adds ex.Message to the end of the current message.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // Data layer's result, or false if anything threw.
            return Status;
        }
        /// <summary>
        /// Insertgst_3btdstcscredit
        /// </summary>
        public bool Insertgst_3btdstcscredit(int Fyear, int Month, string StateCode, Double GSTAsseessId,
                                                      Double GSTPremiseId,
                                                      ref BrasatiaException.BrasatiaException webexception,
                                                      decimal tds_itax,
                                                       decimal tds_ctax,
                                                       decimal tds_sttax,
                                                       decimal tcs_ctax,
                                                       decimal tcs_itax,
                                                       decimal tcs_sttax,
                                                       string FlagC1,
                                                       string FlagC2,
                       string FlagC3,
                       string FlagC4,
                       string FlagC5,
                       decimal FlagN1,
                       decimal FlagN2,
                       decimal FlagN3,
                       decimal FlagN4,
                       decimal FlagN5)
        {
            // False until the data-layer call returns.
            bool Status = false;
            // Fresh exception object replaces the caller's ref value.
            webexception = gst_UTillity.initialiseWebException();
            try
            {
                // Database switch before the single write.
                bool PropDBState = gst_UTillity.ChangeDB(remoteClient, bll_UtilFunction.ClientDBName);
                // The tds group is ordered itax, ctax, sttax, but the tcs group is ordered ctax,
                // itax, sttax. Both are forwarded in exactly the positions received, so callers
                // must follow this mixed order.
                Status = gst_3b_DALC.Insertgst_3btdstcscredit(remoteClient, Fyear, Month, "GST3B", StateCode,
                                                      GSTAsseessId,
                                                      GSTPremiseId,
                                                      out  webexception,
                                                      tds_itax,
                                                       tds_ctax,
                                                       tds_sttax,
                                                       tcs_ctax,
                                                       tcs_itax,
                                                       tcs_sttax,
                                                       FlagC1,
                                                       FlagC2,
                       FlagC3,
                       FlagC4,
                       FlagC5,
                       FlagN1,
                       FlagN2,
                       FlagN3,
                       FlagN4,
                       FlagN5);
                // Runs only when the write returned.
                gst_UTillity.ClosingConnection(remoteClient);
            }
            catch (SocketException socketexception)
            {
                // Socket failure: the answer is recorded and the method returns false with no
                // retry.
                dialogResult = gst_UTillity.databaseconrefused(this);
                if (dialogResult == System.Windows.Forms.DialogResult.No)
                {
                    // No is stored as Abort.
                    dialogResult = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    // Other answers, Retry included, call processHandling only.
                    gst_UTillity.processHandling(this);
                }

            }
            catch (Exception ex)
            {

                // Local that hides the class field of the same name.
                BrasatiaException.BrasatiaException objGstException = webexception;
                // Existing message text followed directly by ex.Message.
                gst_UTillity.getMessageFromWebexception(ref objGstException, gst_UTillity.gettingexceptionmessage(objGstException) + ex.Message);
            }
            // False after any exception, otherwise the result returned by the data layer.
            return Status;
        }

    }
}
