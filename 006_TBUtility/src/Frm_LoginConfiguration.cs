/*
 * Lets the user view, add, edit and delete login configuration rows, each a login user name paired
 * with an accounting-package database type, server, port, credentials and database name.
 * SetContext stores the caller's ids, clears the editor, loads the rows through
 * GST_SettingMaster_BLL into the shared DS field and fills the list view from it. Double-clicking
 * a row copies it into the text boxes and sets SelectedId, which makes a later Save or Delete act
 * on that row. Every BLL call reports its outcome through wexMessage, and "FetchSucceed" is the
 * only status treated as success. LoadDatabaseIndex and LoadDatabaseName must keep the same order
 * as the items placed in cmbDBName by the designer.
 */
using System;
using System.Collections;
using System.Text;
using System.Windows.Forms;
using System.Data;

using BrasatiaException;

using GSTBLL;

using GSTUtility;
using VBCommon;
using TBUtility.Database;

namespace TBUtility
{
    /// <summary>
    /// Class Frm_LoginConfiguration
    /// </summary>
    public partial class Frm_LoginConfiguration : Form
    {
        /// <summary>
        /// SaveConfiguration inserts when this is 0 and updates otherwise, and btnDelete_Click
        /// deletes only this row. ListViewToTextBoxes sets it from the hidden first list column and
        /// ResetControls puts it back to 0.
        /// </summary>
        internal int SelectedId;     // id of the configuration being edited, 0 for a new one
        /// <summary>
        /// Passed as the first format argument of the insert and update statements, and to the
        /// map-query form.
        /// </summary>
        internal int UserId;         // current user id value
        /// <summary>
        /// Passed as the second format argument of the insert and update statements, and to the
        /// map-query form.
        /// </summary>
        internal int PremiseId;      // current premise id value
        /// <summary>
        /// Kept so btnDelete_Click can reload the list with the same id that SetContext received.
        /// </summary>
        private long LoginUserID;    // LoginUserID value

        /// <summary>
        /// Holds the data retrived from database
        /// </summary>
        public DataSet DS;
        /// <summary>
        /// Passed by ref to each BLL call, which fills it with the call's status. GetExceptionType
        /// and GetMessage read it back afterwards, so it always holds the outcome of the most
        /// recent call.
        /// </summary>
        private BrasatiaException.BrasatiaException wexMessage;    // wexMessage of BrasatiaException type

        /// <summary>
        /// LoginConfiguration Form Constructor
        /// </summary>
        public Frm_LoginConfiguration()
        {
            // Only builds the controls; the list stays empty until SetContext is called.
            InitializeComponent();
        }

        /// <summary>
        /// Sets the current user and premise and loads the form
        /// </summary>
        /// <param name="userID">current user id value</param>
        /// <param name="premiseID">current premise id value</param>
        /// <param name="loginUserID">current login user id value</param>
        internal void SetContext(int userID, int premiseID, long loginUserID)
        {
            // Stored before loading so that later saves, deletes and the map-query form all use
            // the same context.
            UserId = userID;
            PremiseId = premiseID;
            LoginUserID = loginUserID;

            // Clears the editor first; this also selects the first database type, which relies on
            // the designer having filled cmbDBName.
            ResetControls();
            // LoadData fills the DS field as a side effect, and BindListView reads that field, so
            // this call must come before the bind.
            DataSet DS = LoadData(loginUserID, PremiseId);

            // Rebuilds the list from whatever LoadData left in DS.
            BindListView();
        }

        /// <summary>
        /// Maps the database name with the index value
        /// </summary>
        /// <param name="value">selected item in database listbox</param>
        /// <returns>returns corresponding index of the value</returns>
        private int LoadDatabaseIndex(string value)
        {
            // Equals here is an exact, case-sensitive match, and value must not be null. The
            // returned index is stored as the data type on save and is cast to AcctPkgDatabaseType
            // by the connection code, so it must agree with that enum and with LoadDatabaseName.
            if (value.Equals(Constants.ACCT_POWERLITE_DB))
            {
                // The first combo item maps to 0, the index ResetControls selects.
                return 0;
            }
            else if (value.Equals(Constants.ACCT_POSTGRESQL_DB))
            {
                // For example, ACCT_POSTGRESQL_DB gives 1, and LoadDatabaseName(1) gives
                // ACCT_POSTGRESQL_DB back.
                return 1;
            }
            else if (value.Equals(Constants.ACCT_MSSQL_DB))
            {
                // Index 2 for the third combo item.
                return 2;
            }
            else if (value.Equals(Constants.ACCT_MYSQL_DB))
            {
                // Index 3 for the fourth combo item.
                return 3;
            }
            else if (value.Equals(Constants.ACCT_ORACLE_DB))
            {
                // Index 4 for the last combo item.
                return 4;
            }
            else
            {
                // Any text outside the five names gives 5, which LoadDatabaseName maps to "" and
                // GetConnectionString matches with no branch.
                return 5;
            }
        }

        /// <summary>
        /// Maps the index value with the database name
        /// </summary>
        /// <param name="index">selected item index</param>
        /// <returns>returns corresponding database name</returns>
        private string LoadDatabaseName(int index)
        {
            // Inverse of LoadDatabaseIndex, used to turn the stored numeric data type back into
            // the text shown in the list.
            switch (index)
            {
                // Index 0, the first combo item.
                case 0:
                    // The first combo item, ACCT_POWERLITE_DB.
                    return Constants.ACCT_POWERLITE_DB;
                // Index 1.
                case 1:
                    // The second combo item.
                    return Constants.ACCT_POSTGRESQL_DB;
                // Index 2.
                case 2:
                    // The third combo item.
                    return Constants.ACCT_MSSQL_DB;
                // Index 3.
                case 3:
                    // The fourth combo item.
                    return Constants.ACCT_MYSQL_DB;
                // Index 4.
                case 4:
                    // The fifth and last combo item.
                    return Constants.ACCT_ORACLE_DB;
                // Any index outside 0 to 4, including the 5 that LoadDatabaseIndex returns for
                // unknown text, ends here.
                default:
                    // An empty name leaves the type column blank for that row.
                    return "";
            }
        }

        /// <summary>
        /// Loads the data from the database
        /// </summary>
        /// <param name="userID">current user id</param>
        /// <param name="premiseID">cuurent premise id</param>
        /// <returns>returns the dataset</returns>
        public DataSet LoadData(long userID, int premiseID)
        {
            // The BLL reads its query from this list. Here the list holds a single entry, the
            // fetch constant.
            ArrayList prmList = new ArrayList();
            // Each call builds its own BLL instance rather than sharing one.
            GST_SettingMaster_BLL loginconfigBLL = new GST_SettingMaster_BLL();
            int intRowAffected;
            // Add returns the new element's index, 0 here, which is not used further.
            intRowAffected = prmList.Add(Constants.VB_FETCH_LOGIN_CONFIGURATION_LIST);
            // Replaces the shared DS field with the fetched rows; BindListView reads this field.
            DS = BLLCommonMethods.getData(loginconfigBLL, prmList, ref wexMessage);
            // Drops the local reference; the instance is not reused.
            loginconfigBLL = null;
            // Any status other than "FetchSucceed" is shown to the user, but DS is still returned
            // as getData left it.
            if (BrasatiaException.BrasatiaException.GetExceptionType(wexMessage) != "FetchSucceed")
            {
                // The dialog uses the form title and only informs; nothing is retried.
                DialogResult Result = MessageBox.Show(BrasatiaException.BrasatiaException.GetMessage(wexMessage), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }

            // Returns the same object now held in the DS field.
            return DS;
        }

        /// <summary>
        /// Loads combobox with data from database
        /// </summary>
        /// <param name="userID">ID of current user</param>
        /// <param name="premiseID">ID of current premise</param>
        /// <returns>returns the dataset for combobox</returns>
        public DataSet LoadComboData(long userID, int premiseID)    //view the data
        {
            // Same fetch pattern as LoadData, but the query text is built here.
            ArrayList prmList = new ArrayList();
            // A fresh BLL instance for this call.
            GST_SettingMaster_BLL loginconfigBLL = new GST_SettingMaster_BLL();
            // The query is assembled piece by piece in this builder.
            StringBuilder strSQLQuery = new StringBuilder();
            // The id is compared with the Administrator role value. Ids above it see only the
            // entries linked through config to this user and premise, and other ids see every
            // active entry from the five package tables.
            if (userID > (int)Constants.Role.Administrator)
            {
                // Each block joins config to one package table on both the registration key and
                // the data type, so an entry appears only if the stored type also matches.
                strSQLQuery.Append(" select powerlite.cReserved1 AS cValue,powerlite.cReserved1 AS cText, powerlite.iSeqNo ");
                // config is the left side of each join.
                strSQLQuery.Append(" FROM config ");
                // Joins on the registration key.
                strSQLQuery.Append(" JOIN Powerlite ON config.nLoginAcctPkgRegKey = Powerlite.nRegKey ");
                // The data type must match as well.
                strSQLQuery.Append(" AND config.nLoginAcctPkgDataType = Powerlite.iType ");
                // isnull treats a NULL status as 0, so only rows whose status is exactly 1 pass.
                strSQLQuery.Append(" AND isnull(Powerlite.iStatus,0) = 1 ");
                // The config row must be active too.
                strSQLQuery.Append(" AND isnull(config.iStatus,0) = 1 ");
                // The filter by user and premise follows.
                strSQLQuery.Append(" WHERE ");
                // The numeric ids are written straight into the text.
                strSQLQuery.Append(" config.iUserID = " + userID.ToString() + " ");
                // The premise filter.
                strSQLQuery.Append(" AND config.iPremiseID = " + premiseID.ToString() + " ");
                // UNION merges the blocks and drops duplicate rows across tables.
                strSQLQuery.Append(" union ");
                // The MySQL block repeats the same pattern.
                strSQLQuery.Append(" select mysql.cReserved1 AS cValue,mysql.cReserved1 AS cText, mysql.iSeqNo ");
                // config is again the left side.
                strSQLQuery.Append(" FROM config  ");
                // Joins on the registration key.
                strSQLQuery.Append(" join Mysql on config.nLoginAcctPkgRegKey = Mysql.nRegKey ");
                // The data type must match.
                strSQLQuery.Append(" AND config.nLoginAcctPkgDataType = Mysql.iType ");
                // Only active rows pass.
                strSQLQuery.Append(" AND isnull(Mysql.iStatus,0) = 1 ");
                // The config row must be active.
                strSQLQuery.Append(" AND isnull(config.iStatus,0) = 1 ");
                // The filter by user and premise follows.
                strSQLQuery.Append(" WHERE ");
                // The user id is written into the text.
                strSQLQuery.Append(" config.iUserID = " + userID.ToString() + "");
                // The premise filter.
                strSQLQuery.Append(" AND config.iPremiseID = " + premiseID.ToString() + " ");
                // Merges the next block.
                strSQLQuery.Append("  union");
                // The Oracle block repeats the pattern.
                strSQLQuery.Append(" select oracle.cReserved1 AS cValue,oracle.cReserved1 AS cText, oracle.iSeqNo ");
                // config is again the left side.
                strSQLQuery.Append(" FROM config ");
                // Joins on the registration key.
                strSQLQuery.Append(" JOIN oracle ON config.nLoginAcctPkgRegKey = Oracle.nRegKey ");
                // The data type must match.
                strSQLQuery.Append(" AND config.nLoginAcctPkgDataType = Oracle.iType ");
                // Only active rows pass.
                strSQLQuery.Append(" AND isnull(Oracle.iStatus,0) = 1 ");
                // The config row must be active.
                strSQLQuery.Append(" AND isnull(config.iStatus,0) = 1 ");
                // The filter by user and premise follows.
                strSQLQuery.Append(" WHERE ");
                // The user id is written into the text.
                strSQLQuery.Append(" config.iUserID = " + userID.ToString() + "");
                // The premise filter.
                strSQLQuery.Append(" AND config.iPremiseID = " + premiseID.ToString() + "");
                // Merges the next block.
                strSQLQuery.Append("  union ");
                // The PostgreSQL block repeats the pattern.
                strSQLQuery.Append(" select postgre.cReserved1 AS cValue,postgre.cReserved1 AS cText, postgre.iSeqNo ");
                // config is again the left side.
                strSQLQuery.Append(" FROM config ");
                // Joins on the registration key.
                strSQLQuery.Append(" JOIN postgre ON config.nLoginAcctPkgRegKey = Postgre.nRegKey ");
                // The data type must match.
                strSQLQuery.Append(" AND config.nLoginAcctPkgDataType = Postgre.iType ");
                // Only active rows pass.
                strSQLQuery.Append(" AND isnull(Postgre.iStatus,0) = 1 ");
                // The config row must be active.
                strSQLQuery.Append(" AND isnull(config.iStatus,0) = 1 ");
                // The filter by user and premise follows.
                strSQLQuery.Append(" WHERE ");
                // The user id is written into the text.
                strSQLQuery.Append(" config.iUserID = " + userID.ToString() + " ");
                // The premise filter.
                strSQLQuery.Append(" AND config.iPremiseID =" + premiseID.ToString() + " ");
                // Merges the last block.
                strSQLQuery.Append(" union ");
                // The SQL block repeats the pattern.
                strSQLQuery.Append(" select sql.cReserved1 AS cValue,sql.cReserved1 AS cText, sql.iSeqNo ");
                // config is again the left side.
                strSQLQuery.Append(" FROM config  ");
                // Joins on the registration key.
                strSQLQuery.Append(" join Sql on config.nLoginAcctPkgRegKey = Sql.nRegKey ");
                // The data type must match.
                strSQLQuery.Append(" AND config.nLoginAcctPkgDataType = Sql.iType ");
                // Only active rows pass.
                strSQLQuery.Append(" AND isnull(Sql.iStatus,0) = 1 ");
                // The config row must be active.
                strSQLQuery.Append(" AND isnull(config.iStatus,0) = 1 ");
                // The filter by user and premise follows.
                strSQLQuery.Append(" WHERE ");
                // The user id is written into the text.
                strSQLQuery.Append(" config.iUserID = " + userID.ToString() + " ");
                // The premise filter.
                strSQLQuery.Append(" AND config.iPremiseID = " + premiseID.ToString() + " ");
                // The ORDER BY applies to the whole union, so entries from all tables are sorted
                // together by iSeqNo.
                strSQLQuery.Append(" order by iSeqNo");
            }
            else
            {
                // Both columns carry cReserved1, so the combo shows and returns the same text.
                strSQLQuery.Append(" SELECT cReserved1 AS cValue,");
                // First table, powerlite; only rows whose status is exactly 1, with NULL treated
                // as 0.
                strSQLQuery.Append(" cReserved1 AS cText,iSeqNo FROM powerlite where isnull(iStatus,0)=1");
                // Each union block selects the same columns.
                strSQLQuery.Append(" union select cReserved1 AS cValue,");
                // The oracle table, same status filter.
                strSQLQuery.Append(" cReserved1 AS cText,iSeqNo FROM oracle where isnull(iStatus,0)=1");
                // The next block.
                strSQLQuery.Append(" union select cReserved1 AS cValue,");
                // The postgre table, same status filter.
                strSQLQuery.Append(" cReserved1 AS cText,iSeqNo FROM postgre where isnull(iStatus,0)=1");
                // The next block.
                strSQLQuery.Append(" union select cReserved1 AS cValue,");
                // The sql table, same status filter.
                strSQLQuery.Append(" cReserved1 AS cText,iSeqNo FROM sql where isnull(iStatus,0)=1");
                // The last block.
                strSQLQuery.Append(" union select cReserved1 AS cValue,");
                // The mysql table, same status filter.
                strSQLQuery.Append(" cReserved1 AS cText,iSeqNo FROM mysql where isnull(iStatus,0)=1");
                // Sorts all tables together by iSeqNo.
                strSQLQuery.Append(" order by iSeqNo");
            }
            // Holds the return value of Add.
            int intRowAffected;
            // The built text becomes the single query entry passed to the BLL.
            intRowAffected = prmList.Add(strSQLQuery.ToString());
            // Like LoadData, this overwrites the shared DS field.
            DS = BLLCommonMethods.getData(loginconfigBLL, prmList, ref wexMessage);

            // Drops the local reference.
            loginconfigBLL = null;
            // Same status check and message as in LoadData.
            if (BrasatiaException.BrasatiaException.GetExceptionType(wexMessage) != "FetchSucceed")
            {
                // Only informs the user.
                DialogResult Result = MessageBox.Show(BrasatiaException.BrasatiaException.GetMessage(wexMessage), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }

            // Returns the same object as the DS field.
            return DS;
        }

        /// <summary>
        /// Binds data to the list view
        /// </summary>
        private void BindListView()
        {
            // Lets a click anywhere on a row select it, so the double-click and right-click
            // handlers see a selection.
            lstViewLoginConfig.FullRowSelect = true;
            // Cleared first so that reloading after a delete does not leave old rows behind.
            lstViewLoginConfig.Items.Clear();
            // A null DS, no tables or no rows all leave the list empty without an error.
            if (DS != null)
            {
                // Reads only the first table.
                if (DS.Tables.Count > 0)
                {
                    // An empty table leaves the list empty.
                    if (DS.Tables[0].Rows.Count > 0)
                    {
                        // Adds one list item per row, in the order the rows are returned.
                        foreach (DataRow row in DS.Tables[0].Rows)
                        {
                            // This instance is replaced by the one Add returns on the next line.
                            ListViewItem lstLoginConfig = new System.Windows.Forms.ListViewItem();
                            // The item text goes into the zero-width chRegisterKey column;
                            // ListViewToTextBoxes parses it back into SelectedId, so it must stay
                            // numeric.
                            lstLoginConfig = lstViewLoginConfig.Items.Add(TypeConvertor.ToString(row["nRegKey"]));
                            // Sub-items must be added in the same order as the designer's columns,
                            // because ListViewToTextBoxes reads them by column header Index.
                            ListViewItem.ListViewSubItem itm1 = lstLoginConfig.SubItems.Add(TypeConvertor.ToString(row["cLoginUserName"]));
                            // Convert.ToInt32 throws on a DBNull data type; for example a stored 3
                            // is shown as ACCT_MYSQL_DB.
                            ListViewItem.ListViewSubItem itm2 = lstLoginConfig.SubItems.Add(LoadDatabaseName(Convert.ToInt32(row["nLoginAcctPkgDataType"])).ToString());
                            // Server column.
                            ListViewItem.ListViewSubItem itm3 = lstLoginConfig.SubItems.Add(TypeConvertor.ToString(row["cLoginAcctPkgServerName"]));
                            // Username column.
                            ListViewItem.ListViewSubItem itm4 = lstLoginConfig.SubItems.Add(TypeConvertor.ToString(row["cLoginAcctPkgUsername"]));
                            // The list shows only the mask constant, never the stored password.
                            ListViewItem.ListViewSubItem itm5 = lstLoginConfig.SubItems.Add(Constants.PASSWORD_MASK);
                            // Port column.
                            ListViewItem.ListViewSubItem itm6 = lstLoginConfig.SubItems.Add(TypeConvertor.ToString(row["cLoginAcctPkgPort"]));
                            // Database column.
                            ListViewItem.ListViewSubItem itm7 = lstLoginConfig.SubItems.Add(TypeConvertor.ToString(row["Database"]));
                            // The real password is kept in the Tag of the password sub-item, where
                            // ListViewToTextBoxes picks it up.
                            lstLoginConfig.SubItems[chPassword.Index].Tag = TypeConvertor.ToString(row["Password"]);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// When double clicked on the row in the list view the textboxes gets selected to modify the information
        /// </summary>
        private void ListViewToTextBoxes()
        {
            // Reads the first selected item only; the caller checks that at least one is selected.
            SelectedId = Convert.ToInt32(lstViewLoginConfig.SelectedItems[0].Text);
            // Each field is read from the sub-item at its column's index.
            txtLoginUser.Text = TypeConvertor.ToString(lstViewLoginConfig.SelectedItems[0].SubItems[chLoginUsername.Index].Text);
            // Setting Text on the drop-down list picks the type by the name shown in the row.
            cmbDBName.Text = TypeConvertor.ToString(lstViewLoginConfig.SelectedItems[0].SubItems[chDatabaseType.Index].Text);
            // Server field.
            txtDBServer.Text = TypeConvertor.ToString(lstViewLoginConfig.SelectedItems[0].SubItems[chServer.Index].Text);
            // Username field.
            txtServerUser.Text = TypeConvertor.ToString(lstViewLoginConfig.SelectedItems[0].SubItems[chUsername.Index].Text);
            // Takes the password from the Tag, not from the masked text shown in the column.
            txtServerPwd.Text = TypeConvertor.ToString(lstViewLoginConfig.SelectedItems[0].SubItems[chPassword.Index].Tag);
            // Port field.
            txtDBPort.Text = TypeConvertor.ToString(lstViewLoginConfig.SelectedItems[0].SubItems[chPort.Index].Text);
            // Database field.
            txtDatabase.Text = TypeConvertor.ToString(lstViewLoginConfig.SelectedItems[0].SubItems[chDatabase.Index].Text);
            // The label only signals edit mode; SaveConfiguration chooses update from SelectedId.
            btnSave.Text = "UPDATE";
        }

        /// <summary>
        /// Resets the controls
        /// </summary>
        private void ResetControls() //clear the textbox value
        {
            // Zero puts the form back into insert mode for the next save.
            SelectedId = 0;
            // Clears the login user field.
            txtLoginUser.Text = "";
            // Selects the first type item; this needs the designer's items to be present.
            cmbDBName.SelectedIndex = 0;
            // Clears the server field.
            txtDBServer.Text = "";
            // Clears the username field.
            txtServerUser.Text = "";
            // Clears the password field.
            txtServerPwd.Text = "";
            // Clears the port field.
            txtDBPort.Text = "";
            // Clears the database field.
            txtDatabase.Text = "";
            // Restores the insert label.
            btnSave.Text = "Save";
        }

        /// <summary>
        /// Checks whether the login user is already configured for another entry
        /// </summary>
        /// <param name="loginUser">login user name to look for</param>
        /// <returns>true if another configuration uses the same login user</returns>
        private bool CheckDuplicateDBName(string loginUser)
        {
            // Same fetch pattern as LoadData.
            ArrayList prmList = new ArrayList();
            // A fresh BLL instance for this check.
            GST_SettingMaster_BLL loginconfigBLL = new GST_SettingMaster_BLL();
            // Holds the return value of Add.
            int intRowAffected;
            // The query excludes the current SelectedId, so an edited row is not counted against
            // itself; for a new entry the id is 0. The login user's quotes are doubled by
            // EscapeSql.
            intRowAffected = prmList.Add(Constants.SQL_CHECK_LOGIN_USER_EXIST + EscapeSql(loginUser) + Constants.SQL_EXCLUDE_REG_KEY + SelectedId);
            // This too overwrites the shared DS field.
            DS = BLLCommonMethods.getData(loginconfigBLL, prmList, ref wexMessage);
            // Drops the local reference.
            loginconfigBLL = null;
            // Any returned row counts as a duplicate.
            if (BrasatiaException.BrasatiaException.GetExceptionType(wexMessage) == "FetchSucceed")
            {
                // A null DS counts as no duplicate.
                if (DS != null)
                {
                    // No tables counts as no duplicate.
                    if (DS.Tables.Count > 0)
                    {
                        // No rows counts as no duplicate.
                        if (DS.Tables[0].Rows.Count > 0)
                        {
                            // At least one other row uses this login user.
                            return true;
                        }
                    }
                }
            }
            else
            {
                // A failed fetch is reported as no duplicate, so the save goes on.
                return false;
            }
            // Reached when the fetch succeeded with no rows.
            return false;
        }

        /// <summary>
        /// Check whether the mandatory fields are filled
        /// </summary>
        /// <returns>true if all mandatory fields are filled</returns>
        private bool ValidateServerName()
        {
            // Checks run in order; only the first blank field is reported and focused. Username,
            // password and database are not checked.
            if (TypeConvertor.ToString(txtLoginUser.Text) == "")
            {
                // Shows the blank-login-user message.
                DialogResult Result = MessageBox.Show(Constants.MESSAGE_LOGIN_USER_BLANK, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                // Moves focus to the empty field.
                bool isFocus = txtLoginUser.Focus();
                // Stops at the first blank field.
                return false;
            }
            else if (TypeConvertor.ToString(cmbDBName.Text) == "")
            {
                // Shows the blank-type message.
                DialogResult Result = MessageBox.Show(Constants.MESSAGE_DATABASE_TYPE_BLANK, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                // Moves focus to the type list.
                bool isFocus = cmbDBName.Focus();
                // Stops here.
                return false;
            }
            else if (TypeConvertor.ToString(txtDBServer.Text) == "")
            {
                // Shows the blank-server message.
                DialogResult Result = MessageBox.Show(Constants.MESSAGE_SERVER_BLANK, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                // Moves focus to the server field.
                bool isFocus = txtDBServer.Focus();
                // Stops here.
                return false;
            }
            else if (TypeConvertor.ToString(txtDBPort.Text) == "")
            {
                // Shows the blank-port message.
                DialogResult Result = MessageBox.Show(Constants.MESSAGE_PORT_BLANK, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                // Moves focus to the port field.
                bool isFocus = txtDBPort.Focus();
                // Stops here.
                return false;
            }
            // All four required fields hold text.
            return true;
        }

        /// <summary>
        /// Adds a new configuration or updates the selected one
        /// </summary>
        /// <returns>true if everything works fine</returns>
        private bool SaveConfiguration()
        {
            // Holds the single statement passed to ExecuteSP.
            ArrayList prmList = new ArrayList();
            // Any exception while building or running the statement makes the method return false.
            try
            {
                // The replacement is written back into the text box, so the user sees the replaced
                // server text after saving.
                txtDBServer.Text = txtDBServer.Text.Replace(Constants.SERVER_SEPARATOR, Constants.SERVER_SEPARATOR_ESCAPED);
                // Holds the return value of Add.
                int intRowAffected;
                // Zero means no row was loaded by double-click, so a new row is inserted.
                if (SelectedId == 0)
                {
                    // Arguments fill the constant's placeholders in this order: user id, premise
                    // id, login user, type index, server, username, password, port, database. Each
                    // text value is passed through EscapeSql.
                    intRowAffected = prmList.Add(string.Format(Constants.SQL_INSERT_LOGIN_CONFIGURATION,
                                                               UserId,
                                                               PremiseId,
                                                               EscapeSql(txtLoginUser.Text),
                                                               LoadDatabaseIndex(cmbDBName.Text),
                                                               EscapeSql(txtDBServer.Text),
                                                               EscapeSql(txtServerUser.Text),
                                                               EscapeSql(txtServerPwd.Text),
                                                               EscapeSql(txtDBPort.Text),
                                                               EscapeSql(txtDatabase.Text)));
                }
                else
                {
                    // Same arguments as the insert, with SelectedId added last to pick the row to
                    // update.
                    intRowAffected = prmList.Add(string.Format(Constants.SQL_UPDATE_LOGIN_CONFIGURATION,
                                                               UserId,
                                                               PremiseId,
                                                               EscapeSql(txtLoginUser.Text),
                                                               LoadDatabaseIndex(cmbDBName.Text),
                                                               EscapeSql(txtDBServer.Text),
                                                               EscapeSql(txtServerUser.Text),
                                                               EscapeSql(txtServerPwd.Text),
                                                               EscapeSql(txtDBPort.Text),
                                                               EscapeSql(txtDatabase.Text),
                                                               SelectedId));
                }
                // The returned bool is not checked; success is read from wexMessage instead.
                bool boolResult = BLLCommonMethods.ExecuteSP(new GST_SettingMaster_BLL(), prmList, ref wexMessage);
                // Only "FetchSucceed" counts as success.
                if (BrasatiaException.BrasatiaException.GetExceptionType(wexMessage) == "FetchSucceed")
                {
                    // The statement ran successfully.
                    return true;
                }
            }
            catch (Exception)
            {
                // Exceptions are swallowed and reported only as false.
                return false;
            }
            // Reached when the status was not "FetchSucceed".
            return false;
        }

        /// <summary>
        /// Doubles single quotes so that a value can be placed inside a quoted SQL literal
        /// </summary>
        /// <param name="value">value entered by the user</param>
        /// <returns>escaped value</returns>
        private static string EscapeSql(string value)
        {
            // For example, O'Neil becomes O''Neil, and null becomes "".
            return value == null ? "" : value.Replace("'", "''");
        }

        /// <summary>
        /// Event to save the information in the database when clicked on save button
        /// </summary>
        /// <param name="sender">object which raised the event</param>
        /// <param name="e">event data associated with the event</param>
        private void btnSave_Click(object sender, EventArgs e)
        {
            // btnSave has DialogResult OK in the designer, so each failure path below sets None to
            // keep the form open.
            if (ValidateServerName())
            {
                // Runs only after the required fields pass.
                if (CheckDuplicateDBName(txtLoginUser.Text))
                {
                    // Tells the user the login user is already configured.
                    DialogResult duplicateResult = MessageBox.Show(Constants.MESSAGE_LOGIN_USER_EXIST, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    // Returns focus to the login user field.
                    bool isFocus = txtLoginUser.Focus();
                    // Without this, the button's OK result would close the form.
                    this.DialogResult = DialogResult.None;
                    // Stops before saving.
                    return;
                }
                // Inserts or updates according to SelectedId.
                if (SaveConfiguration())
                {
                    // Confirms the save.
                    DialogResult successResult = MessageBox.Show(Constants.MESSAGE_SUCCESS, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    // Returns OK to the caller.
                    this.DialogResult = DialogResult.OK;
                    // Closes the form after a successful save.
                    this.Close();
                    // Stops here.
                    return;
                }
                // Shows the message taken from wexMessage.
                DialogResult Result = MessageBox.Show(BrasatiaException.BrasatiaException.GetMessage(wexMessage), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                // Keeps the form open after a failed save.
                this.DialogResult = DialogResult.None;
                // Stops here.
                return;
            }
            // Validation failed; keeps the form open.
            this.DialogResult = DialogResult.None;
        }

        /// <summary>
        /// Event to close the form
        /// </summary>
        /// <param name="sender">object which raised the event</param>
        /// <param name="e">event data associated with the event</param>
        private void btnClose_Click(object sender, EventArgs e)
        {
            // Returns Cancel to the caller.
            this.DialogResult = DialogResult.Cancel;
            // Closes the form.
            this.Close();
        }

        /// <summary>
        /// Delete Log in configuration
        /// </summary>
        /// <param name="sender">object which raised the event</param>
        /// <param name="e">event data associated with the event</param>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            // Holds the delete statement.
            ArrayList prmList = new ArrayList();
            // Acts on the row last loaded by double-click, not on the row right-clicked to open
            // the menu.
            if (SelectedId != 0)
            {
                // Appends the id to the delete constant.
                int intRowAffected = prmList.Add(Constants.SQL_DELETE_LOGIN_CONFIGURATION + SelectedId);
            }
            else
            {
                // Shows the M_0008 message when no row has been loaded.
                DialogResult selectResult = MessageBox.Show(Constants.M_0008, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                // Stops without calling the BLL.
                return;
            }
            // The returned bool is not checked; the status decides.
            bool boolResult = BLLCommonMethods.ExecuteSP(new GST_SettingMaster_BLL(), prmList, ref wexMessage);
            // Success path: confirm, then rebuild the form's state.
            if (BrasatiaException.BrasatiaException.GetExceptionType(wexMessage) == "FetchSucceed")
            {
                // Shows the M_0009 message.
                DialogResult rtnValue = MessageBox.Show(Constants.M_0009, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                // Keeps the form open.
                this.DialogResult = DialogResult.None;
                // Clears the editor and sets SelectedId back to 0.
                ResetControls();
                // Refills DS so the deleted row disappears.
                DataSet DS1 = LoadData(LoginUserID, PremiseId);
                // Rebuilds the list from the refilled DS.
                BindListView();
                // Restores the insert label.
                btnSave.Text = "Save";
                // Stops here.
                return;
            }
            // The delete failed; shows the status message.
            DialogResult Result = MessageBox.Show(BrasatiaException.BrasatiaException.GetMessage(wexMessage), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        /// <summary>
        /// Event to add new configurations in the database
        /// </summary>
        /// <param name="sender">object which raised the event</param>
        /// <param name="e">event data associated with the event</param>
        private void btnNew_Click(object sender, EventArgs e)
        {
            // Clears the editor, so the next Save inserts a new row.
            ResetControls();
        }

        /// <summary>
        /// Event to show the context menu when right clicked on top of the list view
        /// </summary>
        /// <param name="sender">object which raised the event</param>
        /// <param name="e">event data associated with the event</param>
        private void lstViewLoginConfig_MouseClick(object sender, MouseEventArgs e)
        {
            // Only the right button opens the menu.
            if (e.Button == MouseButtons.Right)
            {
                // The menu appears only when some item is selected.
                if (lstViewLoginConfig.SelectedItems.Count > 0)
                {
                    // Opens the delete menu over the list.
                    cmsLoginConfig.Show(lstViewLoginConfig, lstViewLoginConfig.PointToClient(e.Location));
                }
            }
        }

        /// <summary>
        /// To show or hide password
        /// </summary>
        /// <param name="sender">event object</param>
        /// <param name="e">event args</param>
        private void chk_showpassword_CheckedChanged(object sender, EventArgs e)
        {
            // '\0' turns masking off so the password shows as plain text; '*' masks it again.
            txtServerPwd.PasswordChar = chk_showpassword.Checked ? '\0' : '*';
        }

        /// <summary>
        /// Copies the selected row into the editor and switches the form to update mode.
        /// </summary>
        private void lstViewLoginConfig_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            // Does nothing when no item is selected.
            if (lstViewLoginConfig.SelectedItems.Count > 0)
            {
                // Loads the selected row.
                ListViewToTextBoxes();
            }
        }

        /// <summary>
        /// To check the connection to the configured server
        /// </summary>
        /// <param name="sender">event object</param>
        /// <param name="e">event args</param>
        private void btnConnectionCheck_Click(object sender, EventArgs e)
        {
            // Any exception while building or testing the connection is shown to the user.
            try
            {
                // The same required-field check as Save runs before any connection attempt.
                if (!ValidateServerName())
                {
                    // Stops when a field is blank.
                    return;
                }

                // The type index from the combo is cast to AcctPkgDatabaseType, so the order in
                // LoadDatabaseIndex must match that enum.
                DBCommon dbCommon = new DBCommon(
                    (AcctPkgDatabaseType)LoadDatabaseIndex(TypeConvertor.ToString(cmbDBName.Text)),
                    Constants.NOT_PRECONNECT,
                    GetConnectionString());

                // Success is an exact match on CONNECTION_SUCCESS.
                if (dbCommon.TestConnection() == Constants.CONNECTION_SUCCESS)
                {
                    // Shows the success dialog.
                    DialogResult Result = MessageBox.Show(SQ.i_37 + SQ.i_31, SQ.i_18, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    // The connection is closed only on this success path.
                    dbCommon.Close();
                }
                else
                {
                    // Shows the failure dialog.
                    DialogResult Result = MessageBox.Show(SQ.i_37 + SQ.i_32, SQ.i_18, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            catch (Exception ex)
            {
                // Appends the text of the caught exception to the message.
                DialogResult Result = MessageBox.Show(SQ.i_33 + SQ.i_37 + SQ.i_34 + SQ.i_35 + CommonFunctions.GetExceptionMessage(ex), SQ.i_18,
                               MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
        }

        /// <summary>
        /// Builds a provider-specific connection string from the editor fields, chosen by the
        /// selected type.
        /// </summary>
        private string GetConnectionString()
        {
            // Stays "" for any type no branch matches.
            string value = "";
            // The powerlite and SQL branches build identical strings, with server and port joined
            // by COMMA and the master database constant.
            if ((AcctPkgDatabaseType)LoadDatabaseIndex(TypeConvertor.ToString(cmbDBName.Text)) == AcctPkgDatabaseType.POWERLITE_ACCT_TYPE)
            {
                // Trusted connection is used only when both username and password are blank.
                if (TypeConvertor.ToString(txtServerUser.Text) == "" && TypeConvertor.ToString(txtServerPwd.Text) == "")
                {
                    // Trusted connection to the master database.
                    value = string.Format("Data Source={0}" + Constants.COMMA + "{1};Database=" + Constants.ACCT_MASTER_DB + ";" + Constants.TRUSTED_CONNECTION,
                                          txtDBServer.Text, txtDBPort.Text);
                }
                else
                {
                    // The credentials from the text boxes are placed into the string.
                    value = string.Format("Data Source={0}" + Constants.COMMA + "{1};Database=" + Constants.ACCT_MASTER_DB + ";User ID= {2};Password= {3};",
                                          txtDBServer.Text, txtDBPort.Text, txtServerUser.Text, txtServerPwd.Text);
                }
            }
            else if ((AcctPkgDatabaseType)LoadDatabaseIndex(TypeConvertor.ToString(cmbDBName.Text)) == AcctPkgDatabaseType.SQL_ACCT_TYPE)
            {
                // Trusted connection is used only when both username and password are blank.
                if (TypeConvertor.ToString(txtServerUser.Text) == "" && TypeConvertor.ToString(txtServerPwd.Text) == "")
                {
                    // Same trusted format as the powerlite branch.
                    value = string.Format("Data Source={0}" + Constants.COMMA + "{1};Database=" + Constants.ACCT_MASTER_DB + ";" + Constants.TRUSTED_CONNECTION,
                                          txtDBServer.Text, txtDBPort.Text);
                }
                else
                {
                    // Same credentials format as the powerlite branch.
                    value = string.Format("Data Source={0}" + Constants.COMMA + "{1};Database=" + Constants.ACCT_MASTER_DB + ";User ID= {2};Password= {3};",
                                          txtDBServer.Text, txtDBPort.Text, txtServerUser.Text, txtServerPwd.Text);
                }
            }
            else if ((AcctPkgDatabaseType)LoadDatabaseIndex(TypeConvertor.ToString(cmbDBName.Text)) == AcctPkgDatabaseType.MYSQL_ACCT_TYPE)
            {
                // Placeholders: {0} server, {1} port, {2} username, {3} password, {4} database.
                value = string.Format("Database={4};Data Source={0};" + Constants.PORT + "{1};" + Constants.USER_ID + "{2};" + Constants.PASSWORD + "{3};",
                                      txtDBServer.Text, txtDBPort.Text, txtServerUser.Text, txtServerPwd.Text, txtDatabase.Text);
            }
            else if ((AcctPkgDatabaseType)LoadDatabaseIndex(TypeConvertor.ToString(cmbDBName.Text)) == AcctPkgDatabaseType.POSTGRESSQL_ACCT_TYPE)
            {
                // The arguments are in a different order here: {0} username, {1} password, {2}
                // server as host, {3} database, {4} port, followed by fixed pooling settings.
                value = string.Format(Constants.DATABASE + "{3}" + Constants.SEMICOLON
                                      + Constants.HOST + "{2}" + Constants.SEMICOLON
                                      + Constants.PORT + "{4}" + Constants.SEMICOLON
                                      + Constants.USER_ID + "{0}" + Constants.SEMICOLON
                                      + Constants.PASSWORD + "{1}" + Constants.SEMICOLON
                                      + "Pooling=true;Min Pool Size=1;Max Pool Size=1000;",
                                      txtServerUser.Text, txtServerPwd.Text, txtDBServer.Text, txtDatabase.Text, txtDBPort.Text);
            }
            else if ((AcctPkgDatabaseType)LoadDatabaseIndex(TypeConvertor.ToString(cmbDBName.Text)) == AcctPkgDatabaseType.ORACLE_ACCT_TYPE)
            {
                // Joins server and database with "/" as the data source; the port field is not
                // used for this type.
                value = Constants.USER_ID + txtServerUser.Text + ";Password=" + txtServerPwd.Text
                      + ";Data Source=" + txtDBServer.Text + "/" + txtDatabase.Text;
            }
            // Returns "" when no branch matched.
            return value;
        }

        /// <summary>
        /// To map unit to account package
        /// </summary>
        /// <param name="sender">event object</param>
        /// <param name="e">event args</param>
        private void btnMapUnitToAcctPkg_Click(object sender, EventArgs e)
        {
            // Opens the unit mapping form modally.
            Frm_MapUnitToAccountPackage newFrm = new Frm_MapUnitToAccountPackage();
            // Called without arguments, unlike the map-query form.
            newFrm.SendOption();
            // The dialog result is ignored.
            DialogResult result = newFrm.ShowDialog();
        }

        /// <summary>
        /// Keyboard navigation's
        /// </summary>
        /// <param name="sender">event object</param>
        /// <param name="e">event args</param>
        private void Frm_LoginConfiguration_KeyDown(object sender, KeyEventArgs e)
        {
            // KeyPreview is set in the designer, so this runs before the focused control gets the
            // key. The F2 check runs only when both helper handlers return true.
            if (NavigationKeys.NavigatonKeysEvents(e))
            {
                // Checks the hot keys next.
                if (HotKeys.HotKeysEvents(e))
                {
                    // F2 shows or hides the map-query button, which the designer starts hidden.
                    if (e.KeyCode == Keys.F2)
                    {
                        // Lets pending UI events run before the toggle.
                        Application.DoEvents();
                        // When the button is visible, hide it.
                        if (this.btnMapQueryToAcctPkg.Visible)
                        {
                            // Hides the button.
                            this.btnMapQueryToAcctPkg.Visible = false;
                            // Stops so the button is not shown again.
                            return;
                        }
                        // Shows the hidden button.
                        this.btnMapQueryToAcctPkg.Visible = true;
                    }
                }
            }
        }

        /// <summary>
        /// Map Query to Package
        /// </summary>
        /// <param name="sender">object value</param>
        /// <param name="e">event args</param>
        private void btnMapQueryToAcctPkg_Click(object sender, EventArgs e)
        {
            // Opens the query mapping form modally.
            Frm_MapQueryToAccountPackage newFrm = new Frm_MapQueryToAccountPackage();
            // Passes the user and premise context received in SetContext.
            newFrm.SendOption(UserId, PremiseId);
            // The dialog result is ignored.
            DialogResult result = newFrm.ShowDialog();
        }
    }
}
