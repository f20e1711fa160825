/*
 * Runs a Windows Forms dialog that links settings to a premise. A premise query fills the combo
 * box. Choosing a premise loads its setting rows into a checkable list, and Save writes those
 * ticks back in two batches of statements. Callers must call SendOption after construction,
 * because it loads the premises and sets the flag that lets selection changes reload the list.
 * Every data call shares the DataSet field and the exception holder, so each load replaces the
 * previous result and each check reads the latest error code.
 */
namespace TBUtility
{
    using GSTBLL;
    using Support;
    using System;
    using System.Collections;
    using System.ComponentModel;
    using System.Data;
    using System.Drawing;
    using System.Text;
    using System.Windows.Forms;
    using BrasatiaException;

    public class Frm_MapUnitToAccountPackage : Form
    {
        /// <summary>
        /// Holds whichever result was loaded last: the premise table after GetPremiseData, then the
        /// setting rows once BindLineGrid replaces it. The combo box keeps its own reference to the
        /// premise table as its data source.
        /// </summary>
        public System.Data.DataSet DS;
        /// <summary>
        /// Passed by reference into every data call. Each check reads its code right after the call
        /// it follows and compares it with resource string 1614.
        /// </summary>
        private global::BrasatiaException.BrasatiaException wex;
        /// <summary>
        /// Stays at its default false until the first SendOption, so combo box events raised while
        /// the premises are first bound do not run BindLineGrid.
        /// </summary>
        private bool LstState;
        private System.ComponentModel.IContainer components = null;
        private GroupBox grpSettingButton;
        private GroupBox groupBox2;
        private Label lblCaptionSelectVoucherType;
        private ComboBox cb_List;
        private ListView lstAssignList;
        private Button btnDisassociate;
        private Button btn_AddList;
        private ColumnHeader ch_SNo;
        private ColumnHeader ch_MasterDesc;
        private ColumnHeader ch_Desc;
        private CheckBox cb_AddAll;

        public Frm_MapUnitToAccountPackage()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// Premises are bound before the flag is read, so the selection events raised by that
        /// binding see the old flag value.
        /// </summary>
        public void SendOption()
        {
            this.GetPremiseData();
            this.LstState = ResourceHolder.GetInt32(3688) != 0;
        }

        /// <summary>
        /// When the code matches, an extra row is inserted at a configured position, with its key
        /// and display columns set from configuration. AcceptChanges then keeps the row from
        /// staying marked as added. Otherwise the exception message is shown, and the combo box
        /// keeps its previous items because Clear was skipped.
        /// </summary>
        private void GetPremiseData()
        {
            GST_PremiseMaster_BLL g = new GST_PremiseMaster_BLL();
            this.DS = PremiseMasterAccess.GetPremises(g, ref this.wex);
            g = null;
            if (ExceptionCode.Of(this.wex) == EmbeddedResources.GetString(1614))
            {
                this.cb_List.Items.Clear();
                DataRow dr = this.DS.Tables[EmbeddedResources.GetString(7454)].NewRow();
                dr[EmbeddedResources.GetString(268)] = ResourceHolder.GetInt32(3692);
                dr[EmbeddedResources.GetString(233)] = EmbeddedResources.GetString(7509);
                this.DS.Tables[EmbeddedResources.GetString(7454)].Rows.InsertAt(dr, ResourceHolder.GetInt32(3696));
                this.DS.Tables[EmbeddedResources.GetString(7454)].AcceptChanges();
                // Setting the data source and the selected index raises SelectedIndexChanged,
                // which reaches BindLineGrid only if LstState is already set.
                this.cb_List.DataSource = this.DS.Tables[EmbeddedResources.GetString(7454)];
                this.cb_List.DisplayMember = EmbeddedResources.GetString(233);
                this.cb_List.ValueMember = EmbeddedResources.GetString(7530);
                this.cb_List.SelectedIndex = ResourceHolder.GetInt32(3700);
            }
            else
            {
                DialogResult res = MessageBox.Show(ExceptionMessage.Of(this.wex), global::TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons) ResourceHolder.GetInt32(3704), (MessageBoxIcon) ResourceHolder.GetInt32(3708));
            }
        }

        /// <summary>
        /// Builds one query from four resource fragments, with the selected premise id formatted
        /// into the third, and replaces DS with the result. The list is cleared before the error
        /// check, so a failed query leaves it empty.
        /// </summary>
        private void BindLineGrid()
        {
            ArrayList CONDITION = new ArrayList();
            StringBuilder DataAccessLayer = new StringBuilder();
            GST_SettingMaster_BLL son = new GST_SettingMaster_BLL();
            DataAccessLayer.Append(EmbeddedResources.GetString(9133));
            DataAccessLayer.Append(EmbeddedResources.GetString(9379));
            // Convert.ToInt32 turns a null SelectedValue into 0, so with nothing selected the
            // query is built for id 0.
            DataAccessLayer.AppendFormat(EmbeddedResources.GetString(9500), Convert.ToInt32(this.cb_List.SelectedValue));
            DataAccessLayer.Append(EmbeddedResources.GetString(9710));
            CONDITION.Add(DataAccessLayer.ToString());
            this.DS = SettingMasterAccess.GetData(son, CONDITION, ref this.wex);
            son = null;
            this.lstAssignList.Items.Clear();
            if (ExceptionCode.Of(this.wex) == EmbeddedResources.GetString(1614))
            {
                if ((this.DS != null) && (this.DS.Tables.Count > ResourceHolder.GetInt32(3712)))
                {
                    foreach (DataRow dr in this.DS.Tables[ResourceHolder.GetInt32(3716)].Rows)
                    {
                        ListViewItem li = new ListViewItem();
                        // A row is ticked when its numeric column exceeds a configured threshold.
                        // SubItems index 0 is the item text, so the two added subitems become
                        // indexes 1 and 2, matching the three columns.
                        li.Checked = Convert.ToInt32(dr[EmbeddedResources.GetString(9767)]) > ResourceHolder.GetInt32(3720);
                        li.Text = Convert.ToString(dr[EmbeddedResources.GetString(9774)]);
                        li.Name = Convert.ToString(dr[EmbeddedResources.GetString(9787)]);
                        li.SubItems.Add(Convert.ToString(dr[EmbeddedResources.GetString(9804)]));
                        li.SubItems.Add(Convert.ToString(dr[EmbeddedResources.GetString(7530)]));
                        this.lstAssignList.Items.Add(li);
                    }
                }
            }
            // This box only mirrors the list: it is ticked when the number of checked rows equals
            // a configured count, and the form wires no handler to it.
            this.cb_AddAll.Checked = this.lstAssignList.CheckedItems.Count == ResourceHolder.GetInt32(3724);
        }

        /// <summary>
        /// Saves in two batches. The first statement for the premise always runs; when it fails,
        /// the method fails. The per-item statements run only when at least one row is ticked.
        /// With nothing ticked, the method returns without a second call.
        /// </summary>
        private bool UpdatePlayByPlay()
        {
            // Errors from the first batch return the same configured result as the final
            // fall-through. An exception shows a message and returns its own configured result
            // instead of reaching btn_save_Click.
            ArrayList CONDITION = new ArrayList();
            try
            {
                CONDITION.Add(string.Format(EmbeddedResources.GetString(9821), Convert.ToInt32(this.cb_List.SelectedValue)));
                bool ok = SettingMasterExecutor.Execute(new GST_SettingMaster_BLL(), CONDITION, ref this.wex);
                if (ExceptionCode.Of(this.wex) != EmbeddedResources.GetString(1614))
                {
                    return (ResourceHolder.GetInt32(3752) != 0);
                }
                // Execute receives the whole list, so reusing the old one would resend the premise
                // statement along with the item statements.
                CONDITION = new ArrayList();
                if (this.lstAssignList.CheckedItems.Count > ResourceHolder.GetInt32(3728))
                {
                    foreach (ListViewItem lstItem in this.lstAssignList.CheckedItems)
                    {
                        // Uses the premise id, the item text and the subitem at ch_Desc.Index.
                        // That index is 2, because ch_Desc is the third column added, so it reads
                        // the row's resource 7530 column, the same column the combo box uses as
                        // its value.
                        CONDITION.Add(string.Format(EmbeddedResources.GetString(9940), Convert.ToInt32(this.cb_List.SelectedValue), lstItem.Text, lstItem.SubItems[this.ch_Desc.Index].Text));
                    }
                    ok = SettingMasterExecutor.Execute(new GST_SettingMaster_BLL(), CONDITION, ref this.wex);
                    // Here the second batch's error code decides the result. The ok values are not
                    // consulted.
                    if (ExceptionCode.Of(this.wex) == EmbeddedResources.GetString(1614))
                    {
                        return (ResourceHolder.GetInt32(3732) != 0);
                    }
                }
                else
                {
                    return (ResourceHolder.GetInt32(3736) != 0);
                }
            }
            catch (Exception ex)
            {
                DialogResult res = MessageBox.Show(EmbeddedResources.GetString(10132) + ex.Message, global::TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons) ResourceHolder.GetInt32(3740), (MessageBoxIcon) ResourceHolder.GetInt32(3744));
                return (ResourceHolder.GetInt32(3748) != 0);
            }
            // Reached when the second batch reports an error code other than resource string 1614.
            return (ResourceHolder.GetInt32(3752) != 0);
        }

        /// <summary>
        /// Its own catch handles failures outside UpdatePlayByPlay, such as a SelectedValue that
        /// Convert.ToInt32 cannot convert.
        /// </summary>
        private void btn_save_Click(object sender, EventArgs e)
        {
            try
            {
                if (Convert.ToInt32(this.cb_List.SelectedValue) <= ResourceHolder.GetInt32(3756))
                {
                    DialogResult res = MessageBox.Show(EmbeddedResources.GetString(10185), global::TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons) ResourceHolder.GetInt32(3760), (MessageBoxIcon) ResourceHolder.GetInt32(3764));
                    return;
                }
                if (this.UpdatePlayByPlay())
                {
                    DialogResult res = MessageBox.Show(EmbeddedResources.GetString(10250), global::TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons) ResourceHolder.GetInt32(3768), (MessageBoxIcon) ResourceHolder.GetInt32(3772));
                }
                else
                {
                    DialogResult res = MessageBox.Show(EmbeddedResources.GetString(10299), global::TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons) ResourceHolder.GetInt32(3776), (MessageBoxIcon) ResourceHolder.GetInt32(3780));
                }
            }
            catch (Exception ex)
            {
                DialogResult res = MessageBox.Show(EmbeddedResources.GetString(10340) + ex.Message, global::TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons) ResourceHolder.GetInt32(3784), (MessageBoxIcon) ResourceHolder.GetInt32(3788));
            }
        }

        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Sees keys pressed inside child controls only when KeyPreview is on, which
        /// InitializeComponent sets from configuration.
        /// </summary>
        private void FrmMapUnitToAccountPackage_KeyDown(object sender, KeyEventArgs e)
        {
            if (((int) e.KeyCode) == ResourceHolder.GetInt32(3792))
            {
                this.Close();
            }
        }

        private void cb_List_SelectedIndexChanged(object sender, EventArgs e)
        {
            // SelectedIndex is -1 while nothing is selected, so if the configured bound is above
            // -1, an empty selection does not reload the list.
            if (this.LstState && (this.cb_List.SelectedIndex >= ResourceHolder.GetInt32(3796)))
            {
                this.BindLineGrid();
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Every size, position, text and flag comes from the two resource tables, so the layout
        /// cannot be read from this method alone. btn_AddList is wired to btn_save_Click, while
        /// btnDisassociate is wired to btn_cancel_Click and closes the form.
        /// </summary>
        private void InitializeComponent()
        {
            this.grpSettingButton = new GroupBox();
            this.lblCaptionSelectVoucherType = new Label();
            this.cb_List = new ComboBox();
            this.groupBox2 = new GroupBox();
            this.btnDisassociate = new Button();
            this.btn_AddList = new Button();
            this.lstAssignList = new ListView();
            this.ch_SNo = new ColumnHeader();
            this.ch_MasterDesc = new ColumnHeader();
            this.ch_Desc = new ColumnHeader();
            this.cb_AddAll = new CheckBox();
            this.grpSettingButton.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            this.grpSettingButton.Controls.Add(this.lblCaptionSelectVoucherType);
            this.grpSettingButton.Controls.Add(this.cb_List);
            this.grpSettingButton.Controls.Add(this.groupBox2);
            this.grpSettingButton.Location = new Point(ResourceHolder.GetInt32(3800), ResourceHolder.GetInt32(3804));
            this.grpSettingButton.Margin = new Padding(ResourceHolder.GetInt32(3808), ResourceHolder.GetInt32(3812), ResourceHolder.GetInt32(3816), ResourceHolder.GetInt32(3820));
            this.grpSettingButton.Name = EmbeddedResources.GetString(6780);
            this.grpSettingButton.Padding = new Padding(ResourceHolder.GetInt32(3824), ResourceHolder.GetInt32(3828), ResourceHolder.GetInt32(3832), ResourceHolder.GetInt32(3836));
            this.grpSettingButton.Size = new Size(ResourceHolder.GetInt32(3840), ResourceHolder.GetInt32(3844));
            this.grpSettingButton.TabIndex = ResourceHolder.GetInt32(3848);
            this.grpSettingButton.TabStop = ResourceHolder.GetInt32(3852) != 0;
            this.grpSettingButton.Text = EmbeddedResources.GetString(10355);
            this.lblCaptionSelectVoucherType.AutoSize = ResourceHolder.GetInt32(3856) != 0;
            this.lblCaptionSelectVoucherType.Location = new Point(ResourceHolder.GetInt32(3860), ResourceHolder.GetInt32(3864));
            this.lblCaptionSelectVoucherType.Margin = new Padding(ResourceHolder.GetInt32(3868), ResourceHolder.GetInt32(3872), ResourceHolder.GetInt32(3876), ResourceHolder.GetInt32(3880));
            this.lblCaptionSelectVoucherType.Name = EmbeddedResources.GetString(758);
            this.lblCaptionSelectVoucherType.Size = new Size(ResourceHolder.GetInt32(3884), ResourceHolder.GetInt32(3888));
            this.lblCaptionSelectVoucherType.TabIndex = ResourceHolder.GetInt32(3892);
            this.lblCaptionSelectVoucherType.Text = EmbeddedResources.GetString(10386);
            this.cb_List.FormattingEnabled = ResourceHolder.GetInt32(3896) != 0;
            this.cb_List.Location = new Point(ResourceHolder.GetInt32(3900), ResourceHolder.GetInt32(3904));
            this.cb_List.Margin = new Padding(ResourceHolder.GetInt32(3908), ResourceHolder.GetInt32(3912), ResourceHolder.GetInt32(3916), ResourceHolder.GetInt32(3920));
            this.cb_List.Name = EmbeddedResources.GetString(8882);
            this.cb_List.Size = new Size(ResourceHolder.GetInt32(3924), ResourceHolder.GetInt32(3928));
            this.cb_List.TabIndex = ResourceHolder.GetInt32(3932);
            this.cb_List.SelectedIndexChanged += new EventHandler(this.cb_List_SelectedIndexChanged);
            this.groupBox2.Controls.Add(this.cb_AddAll);
            this.groupBox2.Controls.Add(this.btnDisassociate);
            this.groupBox2.Controls.Add(this.btn_AddList);
            this.groupBox2.Controls.Add(this.lstAssignList);
            this.groupBox2.Location = new Point(ResourceHolder.GetInt32(3936), ResourceHolder.GetInt32(3940));
            this.groupBox2.Margin = new Padding(ResourceHolder.GetInt32(3944), ResourceHolder.GetInt32(3948), ResourceHolder.GetInt32(3952), ResourceHolder.GetInt32(3956));
            this.groupBox2.Name = EmbeddedResources.GetString(8571);
            this.groupBox2.Padding = new Padding(ResourceHolder.GetInt32(3960), ResourceHolder.GetInt32(3964), ResourceHolder.GetInt32(3968), ResourceHolder.GetInt32(3972));
            this.groupBox2.Size = new Size(ResourceHolder.GetInt32(3976), ResourceHolder.GetInt32(3980));
            this.groupBox2.TabIndex = ResourceHolder.GetInt32(3984);
            this.groupBox2.TabStop = ResourceHolder.GetInt32(3988) != 0;
            this.groupBox2.Text = EmbeddedResources.GetString(10411);
            this.btnDisassociate.Image = global::TBUtility.Properties.Resources.Cancel;
            this.btnDisassociate.ImageAlign = (System.Drawing.ContentAlignment) ResourceHolder.GetInt32(3992);
            this.btnDisassociate.Location = new Point(ResourceHolder.GetInt32(3996), ResourceHolder.GetInt32(4000));
            this.btnDisassociate.Margin = new Padding(ResourceHolder.GetInt32(4004), ResourceHolder.GetInt32(4008), ResourceHolder.GetInt32(4012), ResourceHolder.GetInt32(4016));
            this.btnDisassociate.Name = EmbeddedResources.GetString(10422);
            this.btnDisassociate.Size = new Size(ResourceHolder.GetInt32(4020), ResourceHolder.GetInt32(4024));
            this.btnDisassociate.TabIndex = ResourceHolder.GetInt32(4028);
            this.btnDisassociate.Text = EmbeddedResources.GetString(7156);
            this.btnDisassociate.TextAlign = (System.Drawing.ContentAlignment) ResourceHolder.GetInt32(4032);
            this.btnDisassociate.UseVisualStyleBackColor = ResourceHolder.GetInt32(4036) != 0;
            this.btnDisassociate.Click += new EventHandler(this.btn_cancel_Click);
            this.btn_AddList.Image = global::TBUtility.Properties.Resources.Save;
            this.btn_AddList.ImageAlign = (System.Drawing.ContentAlignment) ResourceHolder.GetInt32(4040);
            this.btn_AddList.Location = new Point(ResourceHolder.GetInt32(4044), ResourceHolder.GetInt32(4048));
            this.btn_AddList.Margin = new Padding(ResourceHolder.GetInt32(4052), ResourceHolder.GetInt32(4056), ResourceHolder.GetInt32(4060), ResourceHolder.GetInt32(4064));
            this.btn_AddList.Name = EmbeddedResources.GetString(10441);
            this.btn_AddList.Size = new Size(ResourceHolder.GetInt32(4068), ResourceHolder.GetInt32(4072));
            this.btn_AddList.TabIndex = ResourceHolder.GetInt32(4076);
            this.btn_AddList.Text = EmbeddedResources.GetString(3338);
            this.btn_AddList.TextAlign = (System.Drawing.ContentAlignment) ResourceHolder.GetInt32(4080);
            this.btn_AddList.UseVisualStyleBackColor = ResourceHolder.GetInt32(4084) != 0;
            this.btn_AddList.Click += new EventHandler(this.btn_save_Click);
            this.lstAssignList.CheckBoxes = ResourceHolder.GetInt32(4088) != 0;
            this.lstAssignList.Columns.AddRange(new ColumnHeader[] { this.ch_SNo, this.ch_MasterDesc, this.ch_Desc });
            this.lstAssignList.Location = new Point(ResourceHolder.GetInt32(4108), ResourceHolder.GetInt32(4112));
            this.lstAssignList.Margin = new Padding(ResourceHolder.GetInt32(4116), ResourceHolder.GetInt32(4120), ResourceHolder.GetInt32(4124), ResourceHolder.GetInt32(4128));
            this.lstAssignList.Name = EmbeddedResources.GetString(10452);
            this.lstAssignList.Size = new Size(ResourceHolder.GetInt32(4132), ResourceHolder.GetInt32(4136));
            this.lstAssignList.TabIndex = ResourceHolder.GetInt32(4140);
            this.lstAssignList.UseCompatibleStateImageBehavior = ResourceHolder.GetInt32(4144) != 0;
            this.lstAssignList.View = (View) ResourceHolder.GetInt32(4148);
            this.ch_SNo.Text = EmbeddedResources.GetString(10471);
            this.ch_SNo.Width = ResourceHolder.GetInt32(4152);
            this.ch_MasterDesc.Text = EmbeddedResources.GetString(10480);
            this.ch_MasterDesc.Width = ResourceHolder.GetInt32(4156);
            this.ch_Desc.Text = EmbeddedResources.GetString(10499);
            this.ch_Desc.Width = ResourceHolder.GetInt32(4160);
            this.cb_AddAll.AutoSize = ResourceHolder.GetInt32(4164) != 0;
            this.cb_AddAll.Enabled = ResourceHolder.GetInt32(4168) != 0;
            this.cb_AddAll.Location = new Point(ResourceHolder.GetInt32(4172), ResourceHolder.GetInt32(4176));
            this.cb_AddAll.Name = EmbeddedResources.GetString(10512);
            this.cb_AddAll.Size = new Size(ResourceHolder.GetInt32(4180), ResourceHolder.GetInt32(4184));
            this.cb_AddAll.TabIndex = ResourceHolder.GetInt32(4188);
            this.cb_AddAll.Text = EmbeddedResources.GetString(10531);
            this.cb_AddAll.UseVisualStyleBackColor = ResourceHolder.GetInt32(4192) != 0;
            this.AutoScaleDimensions = new SizeF(ResourceHolder.GetSingle(4196), ResourceHolder.GetSingle(4200));
            this.AutoScaleMode = (AutoScaleMode) ResourceHolder.GetInt32(4204);
            this.BackColor = Color.White;
            this.ClientSize = new Size(ResourceHolder.GetInt32(4208), ResourceHolder.GetInt32(4212));
            this.Controls.Add(this.grpSettingButton);
            this.Font = new Font(EmbeddedResources.GetString(861), ResourceHolder.GetSingle(4216), (FontStyle) ResourceHolder.GetInt32(4220));
            this.FormBorderStyle = (FormBorderStyle) ResourceHolder.GetInt32(4224);
            this.KeyPreview = ResourceHolder.GetInt32(4228) != 0;
            this.Margin = new Padding(ResourceHolder.GetInt32(4232), ResourceHolder.GetInt32(4236), ResourceHolder.GetInt32(4240), ResourceHolder.GetInt32(4244));
            this.Name = EmbeddedResources.GetString(10552);
            this.StartPosition = (FormStartPosition) ResourceHolder.GetInt32(4248);
            this.Text = EmbeddedResources.GetString(10607);
            this.KeyDown += new KeyEventHandler(this.FrmMapUnitToAccountPackage_KeyDown);
            this.grpSettingButton.ResumeLayout(ResourceHolder.GetInt32(4252) != 0);
            this.grpSettingButton.PerformLayout();
            this.groupBox2.ResumeLayout(ResourceHolder.GetInt32(4256) != 0);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(ResourceHolder.GetInt32(4260) != 0);
        }
    }
}
