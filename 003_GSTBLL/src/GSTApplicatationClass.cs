/*
 * Runs maintenance steps against the client database on the remote server: existence checks,
 * creation, table and procedure checks, and upgrades. Each public method wraps one or two helper
 * calls on remoteClient in the same do-while loop, closes the admin connection on success, and
 * returns a bool. A SocketException shows a connection-error dialog and then a connection dialog,
 * and the pass repeats only when both are answered Retry; any other exception shows an error
 * message and ends the loop. RepairDatabase and UpdateDatabase ask a stored procedure for
 * registration numbers and act on one database per number. When it returns no rows, they act on
 * the base client database, temporarily changing the shared ClientDBName and then restoring it.
 */
using System;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using System.Net.Sockets;
namespace GSTBLL
{
    public partial class GSTApplicatationClass : bll_UtilFunction
    {
        #region Variable

        /// <summary>
        /// This is a field, so the last dialog answer carries over between loop passes and between
        /// calls to any method of this instance. Both catches of every loop set it, so no loop
        /// repeats on an answer left by an earlier call.
        /// </summary>
        private DialogResult dialogResult;

        #endregion
        /// <summary>
        /// Adds no state of its own; the dialogResult field starts at its default,
        /// DialogResult.None.
        /// </summary>
        public GSTApplicatationClass()
        {
        }

        /// <summary>
        /// Check MySql Database
        /// </summary>
        /// <returns></returns>
        public bool CheckMySqlDatabase()
        {
            // Declared outside the loop, so a pass that throws before the assignment leaves the
            // value from any earlier pass; with no successful pass, the method returns false.
            bool bol_Value = false;

            // The body always runs at least once. A `continue` inside a do-while jumps to the
            // while test, so every catch ends by letting the dialogResult value decide whether
            // another pass happens.
            do
            {
                 try
                {
                   
                        // ClientDBName is reached through the base type name, so it is static
                        // state shared by every instance. CheckDatabse is called without a name
                        // here, unlike the overload RepairDatabase uses.
                        bool IsExist = objAdmin.CheckDatabaseExist(remoteClient, bll_UtilFunction.ClientDBName);
                        // Check / Create Tables and Stored procedure
                        bol_Value = objDBCheck.CheckDatabse(remoteClient);
                        // Closing sits after the work inside the try, so it runs only when both
                        // preceding calls return normally.
                        remoteClient.FUN_CloseAdminCon();
                    
                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    // Traced: answering Retry and then Retry keeps Retry, and the loop runs again.
                    // Answering Retry and then anything else calls FGOpenXML and ends the loop
                    // with that answer. Answering anything but Retry first ends the loop at once,
                    // and the method returns false.
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            // This assignment keeps the value the test already found. The repeat
                            // comes from the while condition seeing Retry, not from this line.
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    // Jumps to the while test, not to the top, so the connection dialogs alone
                    // decide whether the try runs again.
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    // Forcing None guarantees the while test fails. The answer stored in
                    // errorResult never influences the loop, so a non-socket error always ends it
                    // after one message.
                    dialogResult = DialogResult.None;
                    continue;
                }
                // Success leaves without evaluating the condition, so a Retry left in the field by
                // an earlier pass cannot cause an extra pass.
                break;
            }
            while (dialogResult == DialogResult.Retry);
            // Returns the value from the last pass that assigned it, or false if none did.
            return bol_Value;
        }
        /// <summary>
        /// check org exist or not
        /// </summary>
        /// <returns></returns>
        public bool CheckOrganisationMaster()
        {
            // Unlike the other check methods, the result here is the existence check itself, not a
            // table check that follows it.
            bool bol_Value = false;
            do
            {
                try
                {
                    //Check database whether database is exist in the server or not
                    bol_Value = objAdmin.CheckDatabaseExist(remoteClient, bll_UtilFunction.ClientDBName);
                    // Reached only if CheckDatabaseExist returned without throwing.
                    remoteClient.FUN_CloseAdminCon();

                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    // Any non-socket failure makes the method return false, because bol_Value is
                    // assigned only by a call that completed.
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            return bol_Value;
        }
        /// <summary>
        /// CreateOrganisationMaster
        /// </summary>
        /// <returns></returns>
        public bool CreateOrganisationMaster()
        {
            // Starts false, so a creation attempt that throws on every pass reports false to the
            // caller.
            bool bol_Value = false;
            do
            {
                try
                {
                    // Creates the database named by the shared ClientDBName; the bool from
                    // CreateDatabase is returned as is.
                    bol_Value = objAdmin.CreateDatabase(remoteClient, ClientDBName);


                    remoteClient.FUN_CloseAdminCon();

                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    // A socket failure during creation can lead to a second CreateDatabase call
                    // with the same name if the user answers Retry twice.
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            return bol_Value;
        }

        /// <summary>
        /// check database 
        /// </summary>
        /// <returns></returns>
        public bool RepairDatabase()
        {
            // Holds the last assigned check result only; see the row loop below.
            bool bol_Value = false;
            string databaseName = string.Empty;
            // Saves the shared name so it can be put back after the blank-name fallback below may
            // overwrite it.
            databaseName = ClientDBName;
            do
            {
                try
                {
                    DataTable dtrglNo = new DataTable();
                    // dtr_TaxRegNumber returns an empty table, never null, so Rows.Count can be
                    // read directly.
                    dtrglNo = dtr_TaxRegNumber();
                    string dbname = string.Empty;
                    // With registration rows, each numbered database is checked; without them,
                    // only the base database is.
                    if (dtrglNo.Rows.Count > 0)
                    {
                        for (int j = 0; j < dtrglNo.Rows.Count; j++)
                        {
                            // Each name is ClientDBName followed by the nfMyMethod result for the
                            // converted "_" joined with the FGTrim result of the row's
                            // REGISTRATION_NUMBER column.
                            dbname = ClientDBName + nfMyMethod(cmnf.F_Converter("_") + nfInvoke.FGTrim(dtrglNo.Rows[j]["REGISTRATION_NUMBER"].ToString()));

                            bool IsExist = objAdmin.CheckDatabaseExist(remoteClient, dbname);
                            
                            // Overwritten on each row, so the method reports only the last
                            // database. For example, results true, false, true for three rows give
                            // true.
                            bol_Value = objDBCheck.CheckDatabse(remoteClient, dbname);
                           
                        }
                    }
                    else
                    {
                        if (ClientDBName.Trim().Equals(""))
                            ClientDBName = objBusinessLayerModule.getOrganisationMasterdatabasename();
                        bool IsExist = objAdmin.CheckDatabaseExist(remoteClient, ClientDBName);
                        // Check / Create Tables and Stored procedure
                        bol_Value = objDBCheck.CheckDatabse(remoteClient, ClientDBName);
                    }
                    // Puts back the name saved before the loop. This runs only when the preceding
                    // steps completed without an exception.
                    ClientDBName = databaseName;
                    // Closed once after all databases are handled, not once per row.
                    remoteClient.FUN_CloseAdminCon();
                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    // A retried pass starts over from the first registration row, so databases
                    // handled before the socket failure are checked again.
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    // bol_Value may already hold a result from an earlier row when a later row
                    // throws. That text is what ShowErrMsg receives, and it is what is returned.
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            return bol_Value;
        }
        /// <summary>
        /// UpdateDataBase
        /// </summary>
        /// <returns></returns>
        public bool UpdateDatabase()
        {
            // As in RepairDatabase, this keeps the result of the last database upgraded only.
            bool bol_Value = false;
            string databaseName = string.Empty;
            // Same save-and-restore of the shared ClientDBName as RepairDatabase uses.
            databaseName = ClientDBName;
            do
            {
                try
                {
                    DataTable dtrglNo = new DataTable();
                    // Same registration-number lookup as RepairDatabase; an empty result selects
                    // the single-database branch.
                    dtrglNo = dtr_TaxRegNumber();
                    string dbname = string.Empty;
                    if (dtrglNo.Rows.Count > 0)
                    {
                        for (int j = 0; j < dtrglNo.Rows.Count; j++)
                        {
                            // Builds the per-registration name exactly as RepairDatabase does, so
                            // both methods act on the same set of databases.
                            dbname = ClientDBName + nfMyMethod(cmnf.F_Converter("_") + nfInvoke.FGTrim(dtrglNo.Rows[j]["REGISTRATION_NUMBER"].ToString()));

                            // The upgrade call for this name follows; its result replaces
                            // bol_Value on every row.
                            bool IsExist = objAdmin.CheckDatabaseExist(remoteClient, dbname);
                            

                            //Check database upgradation
                            bol_Value = objUpgradedAction.UpDateDataBase(remoteClient, dbname);
                           
                        }
                    }
                    else
                    {
                        // Blank-name fallback to the organisation master database, restored at the
                        // end of the try.
                        if (ClientDBName.Trim().Equals(""))
                            ClientDBName = objBusinessLayerModule.getOrganisationMasterdatabasename();
                        bool IsExist = objAdmin.CheckDatabaseExist(remoteClient, ClientDBName);
                        //Check database upgradation
                        bol_Value = objUpgradedAction.UpDateDataBase(remoteClient, ClientDBName);
                    }
                    // Restores the saved name after the upgrade pass completes without an
                    // exception.
                    ClientDBName = databaseName;
                    remoteClient.FUN_CloseAdminCon();
                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    // On a retried pass, every database is upgraded again from the first row.
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            // Reports the upgrade result of the last database processed, or false if no upgrade
            // call completed.
            return bol_Value;
        }


        /// <summary>
        /// Runs the stored procedure prc_listregistrationnumber through remoteClient and returns
        /// its first result table. It returns a new empty table when the dataset is null, its first
        /// table is null, or that table has no rows.
        /// </summary>
        private DataTable dtr_TaxRegNumber()
        {
            DataTable dtr = new DataTable();
            // Passed by ref so GetDataset can report errors through it; this method does not read
            // it afterward.
            BrasatiaException.BrasatiaException objBrasatiaException = new BrasatiaException.BrasatiaException();
            DataSet dts = remoteClient.GetDataset("call prc_listregistrationnumber", ref objBrasatiaException);
            // The nested checks fall through to the empty table on each missing level. Callers
            // therefore never see null and only need to test Rows.Count.
            if (dts != null)
                if (dts.Tables[0] != null)
                    if (dts.Tables[0].Rows.Count > 0)
                        dtr = dts.Tables[0];
            // An empty table has no REGISTRATION_NUMBER column. Callers read that column only
            // after confirming the table has rows.
            return dtr;
        }
        /// <summary>
        /// DataBasename
        /// </summary>
        /// <param name="dbnumber"></param>
        /// <returns></returns>
        public string GetDataBaseName(int dbnumber)
        {
            // Zero or negative numbers return this empty string unchanged.
            string name = string.Empty;
            if (dbnumber > 0)
            {
                // Number 1 maps to the nfMyMethod result of ClientDBName alone. A higher number
                // passes one less to nfAppend_Strings: for example, 3 passes 2, and 2 passes 1.
                if (dbnumber == 1)
                    name = nfMyMethod(ClientDBName);
                else
                    name = nfAppend_Strings(nfMyMethod(ClientDBName), dbnumber - 1);
            }

            return name;
        }

        /// <summary>
        /// Confirms the database exists, then runs the assessee table check through objDBCheck, and
        /// returns that table-check result.
        /// </summary>
        public bool CheckAssesseeExist()
        {
            bool bol_Value = false;
            do
            {
                try
                {
                    //Check database whether database is exist in the server or not
                    bool IsExist = objAdmin.CheckDatabaseExist(remoteClient, bll_UtilFunction.ClientDBName);
                    // Check / Create Tables and Stored procedure
                    bol_Value = objDBCheck.CheckAssesseeDBTable(remoteClient);
                    // Reached only when both calls above returned normally.
                    remoteClient.FUN_CloseAdminCon();
                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    // Ends the loop; the method returns false unless CheckAssesseeDBTable had
                    // completed.
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            return bol_Value;
        }
        /// <summary>
        /// CheckPremiseExist
        /// </summary>
        /// <returns></returns>
        public bool CheckPremiseExist()
        {
            // Same flow as CheckAssesseeExist, but the returned value comes from
            // CheckPremiseDBTable.
            bool bol_Value = false;
            do
            {
                try
                {
                    //Check database whether database is exist in the server or not
                    bool IsExist = objAdmin.CheckDatabaseExist(remoteClient, bll_UtilFunction.ClientDBName);
                    // Check / Create Tables and Stored procedure
                    bol_Value = objDBCheck.CheckPremiseDBTable(remoteClient);
                    // Closes the admin connection only on the success path.
                    remoteClient.FUN_CloseAdminCon();
                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            return bol_Value;
        }


        /// <summary>
        /// Same flow again; the table step here is ChargetableAuditor, and its result is what the
        /// method returns.
        /// </summary>
        public bool CheckPremiseForAuditorVersion()
        {
            bool bol_Value = false;
            do
            {
                try
                {
                    //Check database whether database is exist in the server or not
                    bool IsExist = objAdmin.CheckDatabaseExist(remoteClient, bll_UtilFunction.ClientDBName);
                    // Check / Create Tables and Stored procedure
                    bol_Value = objDBCheck.ChargetableAuditor(remoteClient);
                    // Reached only if ChargetableAuditor returned without throwing.
                    remoteClient.FUN_CloseAdminCon();
                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            return bol_Value;
        }
        /// <summary>
        /// wttaxemailconf check
        /// </summary>
        /// <returns></returns>
        public bool Checkwgstorg()
        {
            // Checks a fixed database name, "wttaxemailconf", rather than the shared ClientDBName,
            // and returns that existence result.
            bool bol_Value = false;
            do
            {
                try
                {
                    //Check database whether database is exist in the server or not
                    bol_Value = objAdmin.CheckDatabaseExist(remoteClient, "wttaxemailconf");
                    // Closed after the existence check completes normally.
                    remoteClient.FUN_CloseAdminCon();
                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, "wttaxemailconf");
                    // The error message receives the fixed database name as its third argument,
                    // rather than the result text that the other methods pass.
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            return bol_Value;
        }
        /// <summary>
        /// wdtaxemailconf
        /// </summary>
        /// <returns></returns>
        public bool Createwgstorg()
        {
            bool bol_Value = false;
            do
            {
                try
                {
                    // Creation takes only remoteClient; the target name is not given by this
                    // class.
                    bol_Value = objAdmin.Createwgstorganisation(remoteClient);


                    remoteClient.FUN_CloseAdminCon();

                }
                catch (SocketException ex1)
                {
                    // for socet exception
                    dialogResult = ShowCAErr(this);
                    if (dialogResult == DialogResult.Retry)
                    {
                        dialogResult = ShowXMLCon(this);
                        if (dialogResult == DialogResult.Retry)
                        {
                            dialogResult = DialogResult.Retry;
                        }
                        else
                            FGOpenXML(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // for other Exception
                    DialogResult errorResult = ShowErrMsg(this, ex, bol_Value.ToString());
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dialogResult == DialogResult.Retry);
            // Returns false unless a Createwgstorganisation call completed and returned true.
            return bol_Value;
        }
    }
}
