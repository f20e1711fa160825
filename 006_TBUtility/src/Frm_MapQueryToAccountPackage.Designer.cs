namespace TBUtility
{
    partial class Frm_MapQueryToAccountPackage
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Frm_MapQueryToAccountPackage));
            this.grpInformation = new System.Windows.Forms.GroupBox();
            this.txtAssesseeName = new System.Windows.Forms.TextBox();
            this.grpOption = new System.Windows.Forms.GroupBox();
            this.rbtPaidInPeriod = new WebControl.WebRadioButton();
            this.rbtDue = new WebControl.WebRadioButton();
            this.rbtNonDue = new WebControl.WebRadioButton();
            this.rbtUnPaid = new WebControl.WebRadioButton();
            this.lblAccName = new System.Windows.Forms.Label();
            this.lblAssessee = new System.Windows.Forms.Label();
            this.cmbAccountPackage = new System.Windows.Forms.ComboBox();
            this.pnlButton = new System.Windows.Forms.Panel();
            this.cmdReset = new System.Windows.Forms.Button();
            this.cmdMap = new System.Windows.Forms.Button();
            this.cmdExit = new System.Windows.Forms.Button();
            this.pnlMappedList = new System.Windows.Forms.Panel();
            this.lvwMappedList = new System.Windows.Forms.ListView();
            this.COL_MAPPING_ID = new System.Windows.Forms.ColumnHeader();
            this.COL_ASSESSEE_NAME = new System.Windows.Forms.ColumnHeader();
            this.COL_ACCOUNING_PACKAGE = new System.Windows.Forms.ColumnHeader();
            this.COL_MODE = new System.Windows.Forms.ColumnHeader();
            this.cmsLvw = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.cmsLvwUnMap = new System.Windows.Forms.ToolStripMenuItem();
            this.grpInformation.SuspendLayout();
            this.grpOption.SuspendLayout();
            this.pnlButton.SuspendLayout();
            this.pnlMappedList.SuspendLayout();
            this.cmsLvw.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpInformation
            // 
            this.grpInformation.Controls.Add(this.txtAssesseeName);
            this.grpInformation.Controls.Add(this.grpOption);
            this.grpInformation.Controls.Add(this.lblAccName);
            this.grpInformation.Controls.Add(this.lblAssessee);
            this.grpInformation.Controls.Add(this.cmbAccountPackage);
            this.grpInformation.Dock = System.Windows.Forms.DockStyle.Top;
            this.grpInformation.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpInformation.Location = new System.Drawing.Point(0, 0);
            this.grpInformation.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.grpInformation.Name = "grpInformation";
            this.grpInformation.Padding = new System.Windows.Forms.Padding(3, 3, 3, 3);
            this.grpInformation.Size = new System.Drawing.Size(611, 150);
            this.grpInformation.TabIndex = 0;
            this.grpInformation.TabStop = false;
            this.grpInformation.Text = "Information";
            // 
            // txtAssesseeName
            // 
            this.txtAssesseeName.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtAssesseeName.Location = new System.Drawing.Point(107, 43);
            this.txtAssesseeName.Multiline = true;
            this.txtAssesseeName.Name = "txtAssesseeName";
            this.txtAssesseeName.Size = new System.Drawing.Size(301, 20);
            this.txtAssesseeName.TabIndex = 1;
            // 
            // grpOption
            // 
            this.grpOption.Controls.Add(this.rbtPaidInPeriod);
            this.grpOption.Controls.Add(this.rbtDue);
            this.grpOption.Controls.Add(this.rbtNonDue);
            this.grpOption.Controls.Add(this.rbtUnPaid);
            this.grpOption.Location = new System.Drawing.Point(107, 71);
            this.grpOption.Name = "grpOption";
            this.grpOption.Size = new System.Drawing.Size(301, 43);
            this.grpOption.TabIndex = 4;
            this.grpOption.TabStop = false;
            this.grpOption.Text = "Mode";
            // 
            // rbtPaidInPeriod
            // 
            this.rbtPaidInPeriod.AutoSize = true;
            this.rbtPaidInPeriod.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rbtPaidInPeriod.Location = new System.Drawing.Point(270, 18);
            this.rbtPaidInPeriod.Name = "rbtPaidInPeriod";
            this.rbtPaidInPeriod.Size = new System.Drawing.Size(96, 16);
            this.rbtPaidInPeriod.TabIndex = 3;
            this.rbtPaidInPeriod.TabStop = true;
            this.rbtPaidInPeriod.Text = "Paid In Month";
            this.rbtPaidInPeriod.UseVisualStyleBackColor = true;
            // 
            // rbtDue
            // 
            this.rbtDue.AutoSize = true;
            this.rbtDue.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rbtDue.Location = new System.Drawing.Point(195, 18);
            this.rbtDue.Name = "rbtDue";
            this.rbtDue.Size = new System.Drawing.Size(72, 16);
            this.rbtDue.TabIndex = 3;
            this.rbtDue.TabStop = true;
            this.rbtDue.Text = "Due";
            this.rbtDue.UseVisualStyleBackColor = true;
            // 
            // rbtNonDue
            // 
            this.rbtNonDue.AutoSize = true;
            this.rbtNonDue.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rbtNonDue.Location = new System.Drawing.Point(85, 18);
            this.rbtNonDue.Name = "rbtNonDue";
            this.rbtNonDue.Size = new System.Drawing.Size(104, 16);
            this.rbtNonDue.TabIndex = 2;
            this.rbtNonDue.TabStop = true;
            this.rbtNonDue.Text = "Non Due";
            this.rbtNonDue.UseVisualStyleBackColor = true;
            // 
            // rbtUnPaid
            // 
            this.rbtUnPaid.AutoSize = true;
            this.rbtUnPaid.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rbtUnPaid.Location = new System.Drawing.Point(7, 18);
            this.rbtUnPaid.Name = "rbtUnPaid";
            this.rbtUnPaid.Size = new System.Drawing.Size(72, 16);
            this.rbtUnPaid.TabIndex = 0;
            this.rbtUnPaid.TabStop = true;
            this.rbtUnPaid.Text = "UnPaid";
            this.rbtUnPaid.UseVisualStyleBackColor = true;
            // 
            // lblAccName
            // 
            this.lblAccName.AutoSize = true;
            this.lblAccName.Location = new System.Drawing.Point(6, 123);
            this.lblAccName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblAccName.Name = "lblAccName";
            this.lblAccName.Size = new System.Drawing.Size(98, 14);
            this.lblAccName.TabIndex = 2;
            this.lblAccName.Text = "Account Package";
            // 
            // lblAssessee
            // 
            this.lblAssessee.AutoSize = true;
            this.lblAssessee.Location = new System.Drawing.Point(6, 46);
            this.lblAssessee.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblAssessee.Name = "lblAssessee";
            this.lblAssessee.Size = new System.Drawing.Size(58, 14);
            this.lblAssessee.TabIndex = 3;
            this.lblAssessee.Text = "Assessee";
            // 
            // cmbAccountPackage
            // 
            this.cmbAccountPackage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbAccountPackage.FormattingEnabled = true;
            this.cmbAccountPackage.Location = new System.Drawing.Point(107, 120);
            this.cmbAccountPackage.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.cmbAccountPackage.Name = "cmbAccountPackage";
            this.cmbAccountPackage.Size = new System.Drawing.Size(301, 22);
            this.cmbAccountPackage.TabIndex = 5;
            this.cmbAccountPackage.SelectedIndexChanged += new System.EventHandler(this.cmbAccName_SelectedIndexChanged);
            // 
            // pnlButton
            // 
            this.pnlButton.Controls.Add(this.cmdReset);
            this.pnlButton.Controls.Add(this.cmdMap);
            this.pnlButton.Controls.Add(this.cmdExit);
            this.pnlButton.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlButton.Location = new System.Drawing.Point(0, 150);
            this.pnlButton.Name = "pnlButton";
            this.pnlButton.Size = new System.Drawing.Size(71, 156);
            this.pnlButton.TabIndex = 1;
            // 
            // cmdReset
            // 
            this.cmdReset.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.cmdReset.BackgroundImage = TBUtility.Tally.GlobalVeriable.WebButton;
            this.cmdReset.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular);
            this.cmdReset.Image = TBUtility.Tally.GlobalVeriable.ResetImage;
            this.cmdReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdReset.Location = new System.Drawing.Point(7, 60);
            this.cmdReset.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.cmdReset.Name = "cmdReset";
            this.cmdReset.Size = new System.Drawing.Size(56, 25);
            this.cmdReset.TabIndex = 10;
            this.cmdReset.Text = "&Reset";
            this.cmdReset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cmdReset.UseVisualStyleBackColor = true;
            this.cmdReset.Click += new System.EventHandler(this.CmdRseet_Click);
            // 
            // cmdMap
            // 
            this.cmdMap.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.cmdMap.BackgroundImage = TBUtility.Tally.GlobalVeriable.WebButton;
            this.cmdMap.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.cmdMap.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular);
            this.cmdMap.Image = TBUtility.Tally.GlobalVeriable.MapImage;
            this.cmdMap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdMap.Location = new System.Drawing.Point(7, 34);
            this.cmdMap.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.cmdMap.Name = "cmdMap";
            this.cmdMap.Size = new System.Drawing.Size(56, 25);
            this.cmdMap.TabIndex = 11;
            this.cmdMap.Text = "&Map";
            this.cmdMap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cmdMap.UseVisualStyleBackColor = true;
            this.cmdMap.Click += new System.EventHandler(this.cmdMap_Click);
            // 
            // cmdExit
            // 
            this.cmdExit.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.cmdExit.BackgroundImage = TBUtility.Tally.GlobalVeriable.WebButton;
            this.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdExit.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular);
            this.cmdExit.Image = TBUtility.Tally.GlobalVeriable.ExitImage;
            this.cmdExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdExit.Location = new System.Drawing.Point(7, 86);
            this.cmdExit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.cmdExit.Name = "cmdExit";
            this.cmdExit.Size = new System.Drawing.Size(56, 25);
            this.cmdExit.TabIndex = 12;
            this.cmdExit.Text = "E&xit";
            this.cmdExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cmdExit.UseVisualStyleBackColor = true;
            this.cmdExit.Click += new System.EventHandler(this.CmdExit_Click);
            // 
            // pnlMappedList
            // 
            this.pnlMappedList.Controls.Add(this.lvwMappedList);
            this.pnlMappedList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMappedList.Location = new System.Drawing.Point(71, 150);
            this.pnlMappedList.Name = "pnlMappedList";
            this.pnlMappedList.Padding = new System.Windows.Forms.Padding(4);
            this.pnlMappedList.Size = new System.Drawing.Size(540, 156);
            this.pnlMappedList.TabIndex = 2;
            // 
            // lvwMappedList
            // 
            this.lvwMappedList.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.COL_MAPPING_ID,
            this.COL_ASSESSEE_NAME,
            this.COL_ACCOUNING_PACKAGE,
            this.COL_MODE});
            this.lvwMappedList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvwMappedList.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lvwMappedList.FullRowSelect = true;
            this.lvwMappedList.Location = new System.Drawing.Point(4, 4);
            this.lvwMappedList.Name = "lvwMappedList";
            this.lvwMappedList.Size = new System.Drawing.Size(532, 148);
            this.lvwMappedList.TabIndex = 4;
            this.lvwMappedList.UseCompatibleStateImageBehavior = false;
            this.lvwMappedList.View = System.Windows.Forms.View.Details;
            this.lvwMappedList.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lvwMappedList_MouseDown);
            this.lvwMappedList.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.lvwMappedList_MouseDoubleClick);
            // 
            // COL_MAPPING_ID
            // 
            this.COL_MAPPING_ID.Text = "ID";
            this.COL_MAPPING_ID.Width = 60;
            // 
            // COL_ASSESSEE_NAME
            // 
            this.COL_ASSESSEE_NAME.Text = "Assessee";
            this.COL_ASSESSEE_NAME.Width = 200;
            // 
            // COL_ACCOUNING_PACKAGE
            // 
            this.COL_ACCOUNING_PACKAGE.Text = "Account Package";
            this.COL_ACCOUNING_PACKAGE.Width = 150;
            // 
            // COL_MODE
            // 
            this.COL_MODE.Text = "Mode";
            this.COL_MODE.Width = 80;
            // 
            // cmsLvw
            // 
            this.cmsLvw.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.cmsLvw.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.cmsLvwUnMap});
            this.cmsLvw.Name = "cmsLvw";
            this.cmsLvw.Size = new System.Drawing.Size(109, 26);
            // 
            // cmsLvwUnMap
            // 
            this.cmsLvwUnMap.Image = TBUtility.Tally.GlobalVeriable.UnMapImage;
            this.cmsLvwUnMap.Name = "cmsLvwUnMap";
            this.cmsLvwUnMap.Size = new System.Drawing.Size(108, 22);
            this.cmsLvwUnMap.Text = "Un-map";
            this.cmsLvwUnMap.Click += new System.EventHandler(this.cmsLvwUnMap_Click);
            // 
            // Frm_MapQueryToAccountPackage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackgroundImage = TBUtility.Tally.GlobalVeriable.FormBackground;
            this.ClientSize = new System.Drawing.Size(611, 306);
            this.Controls.Add(this.pnlMappedList);
            this.Controls.Add(this.grpInformation);
            this.Controls.Add(this.pnlButton);
            this.Font = new System.Drawing.Font("Verdana", 8F, System.Drawing.FontStyle.Regular);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.MaximizeBox = false;
            this.Name = "Frm_MapQueryToAccountPackage";
            this.Padding = new System.Windows.Forms.Padding(3);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Map to Account Package";
            this.Load += new System.EventHandler(this.Frm_MapQueryToAccountPackage_Load);
            this.grpInformation.ResumeLayout(false);
            this.grpInformation.PerformLayout();
            this.grpOption.ResumeLayout(false);
            this.grpOption.PerformLayout();
            this.pnlButton.ResumeLayout(false);
            this.pnlMappedList.ResumeLayout(false);
            this.cmsLvw.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.GroupBox grpInformation;
        private System.Windows.Forms.Label lblAssessee;
        private System.Windows.Forms.ComboBox cmbAccountPackage;
        private WebControl.WebRadioButton rbtUnPaid;
        private WebControl.WebRadioButton rbtNonDue;
        private WebControl.WebRadioButton rbtDue;
        private WebControl.WebRadioButton rbtPaidInPeriod;
        private System.Windows.Forms.Label lblAccName;
        private System.Windows.Forms.Panel pnlButton;
        private System.Windows.Forms.Button cmdReset;
        private System.Windows.Forms.Button cmdMap;
        private System.Windows.Forms.Button cmdExit;
        private System.Windows.Forms.GroupBox grpOption;
        private System.Windows.Forms.TextBox txtAssesseeName;
        private System.Windows.Forms.Panel pnlMappedList;
        private System.Windows.Forms.ListView lvwMappedList;
        private System.Windows.Forms.ColumnHeader COL_MAPPING_ID;
        private System.Windows.Forms.ColumnHeader COL_ASSESSEE_NAME;
        private System.Windows.Forms.ColumnHeader COL_MODE;
        private System.Windows.Forms.ColumnHeader COL_ACCOUNING_PACKAGE;
        private System.Windows.Forms.ContextMenuStrip cmsLvw;
        private System.Windows.Forms.ToolStripMenuItem cmsLvwUnMap;
    }
}
