/*
 * Lets the user link an assessee name and a payment mode to an account package, and keeps a list
 * of the existing links for the chosen package. A caller passes assessee and premise IDs through
 * SendOption, which loads the package combo; picking a package then queries its mapping rows into
 * the list view. Double-clicking a row loads it into the inputs for update, Map inserts or updates
 * through SaveMappingDetail, and the right-click menu deletes a row. The fields mappingId and
 * selectedAccountId carry the row being edited or un-mapped between handlers, and zero in either
 * means no row.
 */
using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;

using WebtelException;
using GSTBLL;
using GSTEntity;
using GSTUtility;
using TBUtility.Tally;

namespace TBUtility
{
    public partial class Frm_MapQueryToAccountPackage : Form
    {
        #region Local Variables
        /// <summary>
        /// Holds the account package table that the combo is bound to, including the blank first
        /// row added by FillComboBox.
        /// </summary>
        public DataSet DS;
        /// <summary>
        /// Result of the last mapping query; its first table is renamed to MAPPEDQUERY_TBL so
        /// FillOption can find it by name.
        /// </summary>
        public DataSet DSQuery;
        
        /// <summary>
        /// Filled as an out or ref argument by every BLL call; strErrNo equal to ERR_0 is the only
        /// success test used here.
        /// </summary>
        WebtelException.WebtelException webtelEx;

        /// <summary>
        /// Package ID taken from the combo at save time and written into the INSERT or UPDATE.
        /// </summary>
        int intCole;
        int cintModeID;

        /// <summary>
        /// ID of the mapping row loaded by Edit; zero makes SaveMappingDetail insert and non-zero
        /// makes it update that row.
        /// </summary>
        internal long mappingId;
        /// <summary>
        /// ID of the row captured on right-click; CMSUnMap deletes only when this is non-zero.
        /// </summary>
        internal long selectedAccountId;
        internal long accountPackageId;
        internal long assesseeId;
        internal long premiseId;
        ArrayList alQuery;
        
        GST_SettingMaster_BLL mobjBLL;
        GST_PremiseMaster_BLL mobjDomainBLL;
        /// <summary>
        /// True while FillComboBox rebinds the combo, so the SelectedIndexChanged events raised by
        /// binding do not run a query.
        /// </summary>
        bool mblnFormLoad;
        string strAssesseeName = "";

        #endregion

        #region Constructor
        public Frm_MapQueryToAccountPackage()
        {
            InitializeComponent();
            UICommonHelper.ApplyResource(this, ResourceDictionary.GetInstance.GetResourceDictionary(this.Name));
        }

        private void Frm_MapQueryToAccountPackage_Load(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Must run before the form is used, since the IDs are written into every saved row. The
        /// combo ends on the blank entry, so the list stays empty until the user picks a package,
        /// and the mode starts as Paid In Month.
        /// </summary>
        public void SendOption(long AssesseeID, long PremiseID)
        {
            assesseeId = AssesseeID;
            premiseId = PremiseID;
            FillComboBox();
            rbtPaidInPeriod.Checked = true;
        }

        private void FillComboBox()
        {
            mblnFormLoad = true;
            mobjDomainBLL = new GST_PremiseMaster_BLL();
            DS = mobjDomainBLL.FillAcctPackageCombo(ref webtelEx);
            mobjDomainBLL = null;
            // On failure the combo is left unbound and only the error message is shown.
            if (webtelEx.strErrNo == WebConstants.ERR_0)
            {
                cmbAccountPackage.Items.Clear();
                // A blank row is put at index 0 so the combo can show no package; its empty text
                // is what CheckBeforeSave rejects. AcceptChanges marks the inserted row as
                // unchanged in the table.
                DataRow dr = DS.Tables[GSTTable.ACCOUNTPACKAGE_TBL].NewRow();
                dr[GSTTable.ID_FLD] = GlobalVeriable.Zero;
                dr[GSTTable.ACCOUNTPACKAGE_FLD] = "";
                DS.Tables[GSTTable.ACCOUNTPACKAGE_TBL].Rows.InsertAt(dr, 0);
                DS.Tables[GSTTable.ACCOUNTPACKAGE_TBL].AcceptChanges();
                cmbAccountPackage.DataSource = DS.Tables[GSTTable.ACCOUNTPACKAGE_TBL];
                cmbAccountPackage.DisplayMember = GSTTable.ACCOUNTPACKAGE_FLD;
                cmbAccountPackage.ValueMember = GSTTable.ACCOUNTPACKAGEID_FLD;
                cmbAccountPackage.SelectedIndex = 0;
            }
            else
            {
                MessageBox.Show(ResourceInstance.WebGetMessage(webtelEx), GlobalVeriable.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            mblnFormLoad = false;
        }

        private void cmbAccName_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Skipped during FillComboBox, so the list loads only when the user changes the
                // selection.
                if (mblnFormLoad == false)
                {
                    accountPackageId = Convert.ToInt64(cmbAccountPackage.SelectedValue);
                    FillMappedList();
                }
            }
            catch (Exception ex)
            {
                UICommonHelper.ContextFreeErrorHandle(ex);
            }
        }

        /// <summary>
        /// Reloads the list for accountPackageId. With rows it hands off to FillOption; with no
        /// rows it clears the edit state and the list, but only when the list had items. If the BLL
        /// reports an error, the list is left as it was.
        /// </summary>
        private void FillMappedList()
        {
            alQuery = new ArrayList();
            try
            {
                alQuery.Add("SELECT M.ID, M.ASSESSEE_NAME, A.ACCOUNTPACKAGE, M.MODE_ID FROM QUERY_ACCOUNTPACKAGE_MAP M INNER JOIN ACCOUNT_PACKAGE A ON A.ACCOUNTPACKAGEID = M.ACCOUNTPACKAGE_ID WHERE M.ACCOUNTPACKAGE_ID = " + accountPackageId);
                mobjBLL = new GST_SettingMaster_BLL();
                DSQuery = mobjBLL.GetDataSet(alQuery, out webtelEx);
                mobjBLL = null;

                if (webtelEx.strErrNo == WebConstants.ERR_0)
                {
                    if (DSQuery != null)
                    {
                        if (DSQuery.Tables.Count > 0)
                        {
                            if (DSQuery.Tables[0].Rows.Count > 0)
                            {
                                DSQuery.Tables[0].TableName = GSTTable.MAPPEDQUERY_TBL;
                                FillOption();
                                return;
                            }
                        }
                    }
                    // Reached when the package has no mappings, for example after the last one is
                    // un-mapped, so stale rows and a loaded edit do not linger.
                    if (lvwMappedList.Items.Count > 0)
                    {
                        CmdRseet_Click();
                        lvwMappedList.Items.Clear();
                    }
                }
            }
            catch (Exception ex)
            {
                UICommonHelper.ContextFreeErrorHandle(ex);
            }
        }

        /// <summary>
        /// Rebuilds the list in column order ID, assessee, package, mode. The mode cell holds the
        /// stored number, which SetModeFromText later turns back into a radio choice. The assessee
        /// box is cleared only when old rows are being replaced.
        /// </summary>
        private void FillOption()
        {
            if (DSQuery != null)
            {
                if (DSQuery.Tables.Count > 0)
                {
                    if (DSQuery.Tables[GSTTable.MAPPEDQUERY_TBL].Rows.Count > 0)
                    {
                        if (lvwMappedList.Items.Count > 0)
                        {
                            lvwMappedList.Items.Clear();
                            txtAssesseeName.Text = "";
                        }
                        foreach (DataRow dr in DSQuery.Tables[GSTTable.MAPPEDQUERY_TBL].Rows)
                        {
                            ListViewItem lvi = lvwMappedList.Items.Add(Convert.ToString(dr[GSTTable.ID_FLD]));
                            lvi.SubItems.Add(Convert.ToString(dr[GSTTable.ASSESSEENAME_FLD]));
                            lvi.SubItems.Add(Convert.ToString(dr[GSTTable.ACCOUNTPACKAGENAME_FLD]));
                            lvi.SubItems.Add(Convert.ToString(dr[GSTTable.MODE_FLD]));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns true only when the BLL reports ERR_0; any exception, including a combo value
        /// that does not convert, gives false. Single quotes in the assessee name are doubled so
        /// the name stays inside its quoted SQL literal, for example O'Neil becomes O''Neil.
        /// </summary>
        private bool SaveMappingDetail()
        {
            alQuery = new ArrayList();
            try
            {
                // Must run first so cintModeID matches the checked radio button before the query
                // text is built.
                SetMode();
                intCole = Convert.ToInt32(cmbAccountPackage.SelectedValue);
                strAssesseeName = txtAssesseeName.Text.Replace("'", "''");
                if (mappingId == 0L)
                {
                    alQuery.Add(string.Format("INSERT INTO QUERY_ACCOUNTPACKAGE_MAP (ASSESSEE_NAME, ACCOUNTPACKAGE_ID, MODE_ID, ASSESSEE_ID, PREMISE_ID) VALUES ('{0}', {1}, {2}, {3}, {4})",
                        strAssesseeName, intCole, cintModeID, assesseeId, premiseId));
                }
                else
                {
                    alQuery.Add(string.Format("UPDATE QUERY_ACCOUNTPACKAGE_MAP SET ASSESSEE_ID = {0}, PREMISE_ID = {1}, ASSESSEE_NAME = '{2}', ACCOUNTPACKAGE_ID = {3}, MODE_ID = {4} WHERE ID = {5}",
                        assesseeId, premiseId, strAssesseeName, intCole, cintModeID, mappingId));
                }
                mobjBLL = new GST_SettingMaster_BLL();
                mobjBLL.ExecuteQuery(alQuery, out webtelEx);
                mobjBLL = null;
                alQuery = null;
                if (webtelEx.strErrNo == WebConstants.ERR_0)
                {
                    return true;
                }
            }
            catch (Exception)
            {
                return false;
            }
            return false;
        }
        #endregion

        #region "Enumerated Methods"
        /// <summary>
        /// The designer gives this button DialogResult.OK, which would close a modal form on click;
        /// every path resets DialogResult to None so the form stays open for more mappings.
        /// </summary>
        private void cmdMap_Click(object sender, System.EventArgs e)
        {
            if (CheckBeforeSave())
            {
                if (SaveMappingDetail())
                {
                    MessageBox.Show(GlobalVeriable.MsgSavedSuccssfully, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    // Refresh comes before the reset so the new row shows at once; the reset then
                    // zeroes mappingId, so the next Map inserts a new row instead of updating this
                    // one.
                    FillMappedList();
                    CmdRseet_Click();
                    this.DialogResult = DialogResult.None;
                    return;
                }
                // webtelEx is read here because a failed save leaves its error in that field,
                // though after an exception it may still hold an earlier call's result.
                MessageBox.Show(ResourceInstance.WebGetMessage(webtelEx), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                this.DialogResult = DialogResult.None;
                return;
            }
            this.DialogResult = DialogResult.None;
        }

        private void CmdExit_Click(System.Object eventSender, System.EventArgs eventArgs)
        {
            UICommonHelper.CloseForm(this);
        }

        /// <summary>
        /// Checks run in the order package, mode, assessee; the first failure shows its warning,
        /// moves focus to that input and stops.
        /// </summary>
        private bool CheckBeforeSave()
        {
            if (cmbAccountPackage.Text == "")
            {
                DialogResult eMsgRes = MessageBox.Show(GlobalVeriable.MsgErrorQueryWithNoAccPackage, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                cmbAccountPackage.Focus();
                return false;
            }
            if (!rbtPaidInPeriod.Checked && !rbtDue.Checked && !rbtNonDue.Checked && !rbtUnPaid.Checked)
            {
                DialogResult eMsgRes = MessageBox.Show(GlobalVeriable.MsgErrorQueryWithNoMode, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                rbtPaidInPeriod.Focus();
                return false;
            }
            if (txtAssesseeName.Text.Trim() == "")
            {
                DialogResult eMsgRes = MessageBox.Show(GlobalVeriable.MsgErrorQueryWithNoAssessee, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                txtAssesseeName.Focus();
                return false;
            }
            return true;
        }

        private void CmdRseet_Click(object sender, System.EventArgs e)
        {
            CmdRseet_Click();
        }

        /// <summary>
        /// Reverses SetMode: Four selects Paid In Month, Two Due, One UnPaid and Three Non Due.
        /// Text matching none of these leaves the radio buttons unchanged.
        /// </summary>
        private void SetModeFromText(string strMode)
        {
            if (strMode == GlobalVeriable.Four.ToString())
            {
                rbtPaidInPeriod.Checked = true;
                return;
            }
            if (strMode == GlobalVeriable.Two.ToString())
            {
                rbtDue.Checked = true;
                return;
            }
            if (strMode == GlobalVeriable.One.ToString())
            {
                rbtUnPaid.Checked = true;
                return;
            }
            if (strMode == GlobalVeriable.Three.ToString())
            {
                rbtNonDue.Checked = true;
            }
        }

        /// <summary>
        /// Checks buttons in a fixed order and stops at the first checked one. If none is checked,
        /// cintModeID keeps its previous value, which CheckBeforeSave prevents by refusing to save
        /// without a mode.
        /// </summary>
        private void SetMode()
        {
            if (rbtPaidInPeriod.Checked) { cintModeID = GlobalVeriable.Four; return; }
            if (rbtDue.Checked) { cintModeID = GlobalVeriable.Two; return; }
            if (rbtUnPaid.Checked) { cintModeID = GlobalVeriable.One; return; }
            if (rbtNonDue.Checked) { cintModeID = GlobalVeriable.Three; }
        }

        /// <summary>
        /// Clears only the edit state, the assessee text and the button caption; the package
        /// selection, the mode and the list are kept.
        /// </summary>
        private void CmdRseet_Click()
        {
            mappingId = GlobalVeriable.Zero;
            selectedAccountId = GlobalVeriable.Zero;
            txtAssesseeName.Text = "";
            cmdMap.Text = "&Map";
        }

        #endregion

        #region "ListView"

        private void lvwMappedList_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            if (lvwMappedList.SelectedItems.Count > 0)
            {
                Edit();
            }
        }

        /// <summary>
        /// Loads the first selected row into the inputs and sets mappingId, so the next Map updates
        /// that row. The list holds only rows of the selected package, so setting the combo text
        /// normally leaves the selection, and the list, as they are.
        /// </summary>
        private void Edit()
        {
            try
            {
                mappingId = Convert.ToInt32(lvwMappedList.SelectedItems[0].Text);
                txtAssesseeName.Text = lvwMappedList.SelectedItems[0].SubItems[COL_ASSESSEE_NAME.Index].Text;
                cmbAccountPackage.Text = lvwMappedList.SelectedItems[0].SubItems[COL_ACCOUNING_PACKAGE.Index].Text;
                SetModeFromText(lvwMappedList.SelectedItems[0].SubItems[COL_MODE.Index].Text);
                cmdMap.Text = "&Update";
            }
            catch (Exception ex)
            {
                UICommonHelper.ContextFreeErrorHandle(ex);
            }
        }

        /// <summary>
        /// Acts only when a row is already selected; the menu opens 20 pixels right and down from
        /// the list's Location, measured in the list's own coordinates, and the row's ID is kept
        /// for un-map.
        /// </summary>
        private void lvwMappedList_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                if (lvwMappedList.SelectedItems.Count > 0)
                {
                    cmsLvw.Show(lvwMappedList, new System.Drawing.Point(lvwMappedList.Location.X + 20, lvwMappedList.Location.Y + 20));
                    if (lvwMappedList.SelectedItems != null)
                    {
                        selectedAccountId = Convert.ToInt64(lvwMappedList.SelectedItems[0].Text);
                    }
                }
            }
        }

        private void cmsLvwUnMap_Click(object sender, EventArgs e)
        {
            CMSUnMap();
        }

        /// <summary>
        /// Deletes the mapping row whose ID was captured on right-click. On success the edit state
        /// is reset before the list is reloaded, so a row loaded for editing does not stay in the
        /// inputs after it is gone.
        /// </summary>
        private void CMSUnMap()
        {
            ArrayList alUnMap = new ArrayList();
            if (selectedAccountId != 0L)
            {
                alUnMap.Add("DELETE FROM QUERY_ACCOUNTPACKAGE_MAP WHERE ID = " + selectedAccountId);
            }
            else
            {
                MessageBox.Show("Please select a record to un-map.", this.Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            mobjBLL = new GST_SettingMaster_BLL();
            mobjBLL.ExecuteQuery(alUnMap, out webtelEx);
            mobjBLL = null;
            alUnMap = null;
            if (webtelEx.strErrNo == WebConstants.ERR_0)
            {
                MessageBox.Show(GlobalVeriable.Msgunmapped, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                CmdRseet_Click();
                FillMappedList();
                cmdMap.Text = "&Map";
                return;
            }
            MessageBox.Show(ResourceInstance.WebGetMessage(webtelEx), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        #endregion
    }
}
