namespace TBUtility
{
    partial class Frm_LoginConfiguration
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
            this.cmbDBName = new System.Windows.Forms.ComboBox();
            this.txtDatabase = new System.Windows.Forms.TextBox();
            this.txtDBPort = new System.Windows.Forms.TextBox();
            this.txtServerPwd = new System.Windows.Forms.TextBox();
            this.txtServerUser = new System.Windows.Forms.TextBox();
            this.txtDBServer = new System.Windows.Forms.TextBox();
            this.txtLoginUser = new System.Windows.Forms.TextBox();
            this.lblDatabase = new System.Windows.Forms.Label();
            this.lblPort = new System.Windows.Forms.Label();
            this.lblPassword = new System.Windows.Forms.Label();
            this.lblUser = new System.Windows.Forms.Label();
            this.lblServerDetails = new System.Windows.Forms.Label();
            this.lblSelectDB = new System.Windows.Forms.Label();
            this.lblLoginUser = new System.Windows.Forms.Label();
            this.grpDatabaseConfig = new System.Windows.Forms.GroupBox();
            this.btnMapUnitToAcctPkg = new System.Windows.Forms.Button();
            this.chk_showpassword = new System.Windows.Forms.CheckBox();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.splitContainer0 = new System.Windows.Forms.SplitContainer();
            this.lstViewLoginConfig = new System.Windows.Forms.ListView();
            this.chRegisterKey = new System.Windows.Forms.ColumnHeader();
            this.chLoginUsername = new System.Windows.Forms.ColumnHeader();
            this.chDatabaseType = new System.Windows.Forms.ColumnHeader();
            this.chServer = new System.Windows.Forms.ColumnHeader();
            this.chUsername = new System.Windows.Forms.ColumnHeader();
            this.chPassword = new System.Windows.Forms.ColumnHeader();
            this.chPort = new System.Windows.Forms.ColumnHeader();
            this.chDatabase = new System.Windows.Forms.ColumnHeader();
            this.btnConnectionCheck = new System.Windows.Forms.Button();
            this.btnNew = new System.Windows.Forms.Button();
            this.btnSave = new System.Windows.Forms.Button();
            this.btnClose = new System.Windows.Forms.Button();
            this.cmsLoginConfig = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.btnDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.btnMapQueryToAcctPkg = new System.Windows.Forms.Button();
            this.grpDatabaseConfig.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer0)).BeginInit();
            this.splitContainer0.Panel1.SuspendLayout();
            this.splitContainer0.Panel2.SuspendLayout();
            this.splitContainer0.SuspendLayout();
            this.cmsLoginConfig.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmbDBName
            // 
            this.cmbDBName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbDBName.FormattingEnabled = true;
            this.cmbDBName.Items.AddRange(new object[] {
            GSTUtility.Constants.ACCT_POWERLITE_DB,
            GSTUtility.Constants.ACCT_POSTGRESQL_DB,
            GSTUtility.Constants.ACCT_MSSQL_DB,
            GSTUtility.Constants.ACCT_MYSQL_DB,
            GSTUtility.Constants.ACCT_ORACLE_DB});
            this.cmbDBName.Location = new System.Drawing.Point(130, 53);
            this.cmbDBName.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.cmbDBName.Name = "cmbDBName";
            this.cmbDBName.Size = new System.Drawing.Size(200, 21);
            this.cmbDBName.TabIndex = 1;
            // 
            // txtDatabase
            // 
            this.txtDatabase.Location = new System.Drawing.Point(130, 203);
            this.txtDatabase.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.txtDatabase.Name = "txtDatabase";
            this.txtDatabase.Size = new System.Drawing.Size(200, 20);
            this.txtDatabase.TabIndex = 6;
            // 
            // txtDBPort
            // 
            this.txtDBPort.Location = new System.Drawing.Point(130, 113);
            this.txtDBPort.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.txtDBPort.Name = "txtDBPort";
            this.txtDBPort.Size = new System.Drawing.Size(80, 20);
            this.txtDBPort.TabIndex = 3;
            // 
            // txtServerPwd
            // 
            this.txtServerPwd.Location = new System.Drawing.Point(130, 173);
            this.txtServerPwd.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.txtServerPwd.Name = "txtServerPwd";
            this.txtServerPwd.PasswordChar = '*';
            this.txtServerPwd.Size = new System.Drawing.Size(200, 20);
            this.txtServerPwd.TabIndex = 5;
            // 
            // txtServerUser
            // 
            this.txtServerUser.Location = new System.Drawing.Point(130, 143);
            this.txtServerUser.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.txtServerUser.Name = "txtServerUser";
            this.txtServerUser.Size = new System.Drawing.Size(200, 20);
            this.txtServerUser.TabIndex = 4;
            // 
            // txtDBServer
            // 
            this.txtDBServer.Location = new System.Drawing.Point(130, 83);
            this.txtDBServer.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.txtDBServer.Name = "txtDBServer";
            this.txtDBServer.Size = new System.Drawing.Size(200, 20);
            this.txtDBServer.TabIndex = 2;
            // 
            // txtLoginUser
            // 
            this.txtLoginUser.Location = new System.Drawing.Point(130, 23);
            this.txtLoginUser.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.txtLoginUser.Name = "txtLoginUser";
            this.txtLoginUser.Size = new System.Drawing.Size(200, 20);
            this.txtLoginUser.TabIndex = 0;
            // 
            // lblDatabase
            // 
            this.lblDatabase.AutoSize = true;
            this.lblDatabase.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
            this.lblDatabase.Location = new System.Drawing.Point(12, 206);
            this.lblDatabase.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.lblDatabase.Name = "lblDatabase";
            this.lblDatabase.Size = new System.Drawing.Size(53, 13);
            this.lblDatabase.TabIndex = 30;
            this.lblDatabase.Text = "Database";
            // 
            // lblPort
            // 
            this.lblPort.AutoSize = true;
            this.lblPort.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
            this.lblPort.Location = new System.Drawing.Point(12, 116);
            this.lblPort.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.lblPort.Name = "lblPort";
            this.lblPort.Size = new System.Drawing.Size(26, 13);
            this.lblPort.TabIndex = 31;
            this.lblPort.Text = "Port";
            // 
            // lblPassword
            // 
            this.lblPassword.AutoSize = true;
            this.lblPassword.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
            this.lblPassword.Location = new System.Drawing.Point(12, 176);
            this.lblPassword.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(53, 13);
            this.lblPassword.TabIndex = 32;
            this.lblPassword.Text = "Password";
            // 
            // lblUser
            // 
            this.lblUser.AutoSize = true;
            this.lblUser.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
            this.lblUser.Location = new System.Drawing.Point(12, 146);
            this.lblUser.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.lblUser.Name = "lblUser";
            this.lblUser.Size = new System.Drawing.Size(49, 13);
            this.lblUser.TabIndex = 33;
            this.lblUser.Text = "User Id *";
            // 
            // lblServerDetails
            // 
            this.lblServerDetails.AutoSize = true;
            this.lblServerDetails.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
            this.lblServerDetails.Location = new System.Drawing.Point(12, 86);
            this.lblServerDetails.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.lblServerDetails.Name = "lblServerDetails";
            this.lblServerDetails.Size = new System.Drawing.Size(38, 13);
            this.lblServerDetails.TabIndex = 34;
            this.lblServerDetails.Text = "Server";
            // 
            // lblSelectDB
            // 
            this.lblSelectDB.AutoSize = true;
            this.lblSelectDB.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
            this.lblSelectDB.Location = new System.Drawing.Point(12, 56);
            this.lblSelectDB.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.lblSelectDB.Name = "lblSelectDB";
            this.lblSelectDB.Size = new System.Drawing.Size(76, 13);
            this.lblSelectDB.TabIndex = 35;
            this.lblSelectDB.Text = "DatabaseType";
            // 
            // lblLoginUser
            // 
            this.lblLoginUser.AutoSize = true;
            this.lblLoginUser.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
            this.lblLoginUser.Location = new System.Drawing.Point(12, 26);
            this.lblLoginUser.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.lblLoginUser.Name = "lblLoginUser";
            this.lblLoginUser.Size = new System.Drawing.Size(79, 13);
            this.lblLoginUser.TabIndex = 36;
            this.lblLoginUser.Text = "LoginUsername";
            // 
            // grpDatabaseConfig
            // 
            this.grpDatabaseConfig.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpDatabaseConfig.Controls.Add(this.btnMapUnitToAcctPkg);
            this.grpDatabaseConfig.Controls.Add(this.chk_showpassword);
            this.grpDatabaseConfig.Controls.Add(this.cmbDBName);
            this.grpDatabaseConfig.Controls.Add(this.txtDatabase);
            this.grpDatabaseConfig.Controls.Add(this.txtDBPort);
            this.grpDatabaseConfig.Controls.Add(this.txtServerPwd);
            this.grpDatabaseConfig.Controls.Add(this.txtServerUser);
            this.grpDatabaseConfig.Controls.Add(this.txtDBServer);
            this.grpDatabaseConfig.Controls.Add(this.txtLoginUser);
            this.grpDatabaseConfig.Controls.Add(this.lblDatabase);
            this.grpDatabaseConfig.Controls.Add(this.lblPort);
            this.grpDatabaseConfig.Controls.Add(this.lblPassword);
            this.grpDatabaseConfig.Controls.Add(this.lblUser);
            this.grpDatabaseConfig.Controls.Add(this.lblServerDetails);
            this.grpDatabaseConfig.Controls.Add(this.lblSelectDB);
            this.grpDatabaseConfig.Controls.Add(this.lblLoginUser);
            this.grpDatabaseConfig.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpDatabaseConfig.Location = new System.Drawing.Point(2, 2);
            this.grpDatabaseConfig.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.grpDatabaseConfig.Name = "grpDatabaseConfig";
            this.grpDatabaseConfig.Padding = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.grpDatabaseConfig.Size = new System.Drawing.Size(512, 290);
            this.grpDatabaseConfig.TabIndex = 0;
            this.grpDatabaseConfig.TabStop = false;
            this.grpDatabaseConfig.Text = "Login Configuration";
            // 
            // btnMapUnitToAcctPkg
            // 
            this.btnMapUnitToAcctPkg.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)));
            this.btnMapUnitToAcctPkg.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnMapUnitToAcctPkg.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.btnMapUnitToAcctPkg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnMapUnitToAcctPkg.Location = new System.Drawing.Point(130, 240);
            this.btnMapUnitToAcctPkg.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnMapUnitToAcctPkg.Name = "btnMapUnitToAcctPkg";
            this.btnMapUnitToAcctPkg.Size = new System.Drawing.Size(200, 30);
            this.btnMapUnitToAcctPkg.TabIndex = 8;
            this.btnMapUnitToAcctPkg.Text = "&Map Unit To AcctPkg";
            this.btnMapUnitToAcctPkg.UseVisualStyleBackColor = false;
            this.btnMapUnitToAcctPkg.Click += new System.EventHandler(this.btnMapUnitToAcctPkg_Click);
            // 
            // chk_showpassword
            // 
            this.chk_showpassword.AutoSize = true;
            this.chk_showpassword.Location = new System.Drawing.Point(340, 175);
            this.chk_showpassword.Name = "chk_showpassword";
            this.chk_showpassword.Size = new System.Drawing.Size(53, 17);
            this.chk_showpassword.TabIndex = 7;
            this.chk_showpassword.Text = "Show";
            this.chk_showpassword.UseVisualStyleBackColor = true;
            this.chk_showpassword.CheckedChanged += new System.EventHandler(this.chk_showpassword_CheckedChanged);
            // 
            // splitContainer1
            // 
            this.splitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.splitContainer1.IsSplitterFixed = true;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.splitContainer0);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.btnMapQueryToAcctPkg);
            this.splitContainer1.Panel2.Controls.Add(this.btnConnectionCheck);
            this.splitContainer1.Panel2.Controls.Add(this.btnNew);
            this.splitContainer1.Panel2.Controls.Add(this.btnClose);
            this.splitContainer1.Panel2.Controls.Add(this.btnSave);
            this.splitContainer1.Size = new System.Drawing.Size(520, 560);
            this.splitContainer1.SplitterDistance = 510;
            this.splitContainer1.TabIndex = 45;
            // 
            // splitContainer0
            // 
            this.splitContainer0.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer0.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer0.Location = new System.Drawing.Point(0, 0);
            this.splitContainer0.Name = "splitContainer0";
            this.splitContainer0.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer0.Panel1
            // 
            this.splitContainer0.Panel1.Controls.Add(this.grpDatabaseConfig);
            // 
            // splitContainer0.Panel2
            // 
            this.splitContainer0.Panel2.Controls.Add(this.lstViewLoginConfig);
            this.splitContainer0.Size = new System.Drawing.Size(518, 508);
            this.splitContainer0.SplitterDistance = 296;
            this.splitContainer0.TabIndex = 0;
            // 
            // lstViewLoginConfig
            // 
            this.lstViewLoginConfig.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.chRegisterKey,
            this.chLoginUsername,
            this.chDatabaseType,
            this.chServer,
            this.chUsername,
            this.chPassword,
            this.chPort,
            this.chDatabase});
            this.lstViewLoginConfig.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lstViewLoginConfig.Location = new System.Drawing.Point(0, 0);
            this.lstViewLoginConfig.Name = "lstViewLoginConfig";
            this.lstViewLoginConfig.Size = new System.Drawing.Size(518, 208);
            this.lstViewLoginConfig.TabIndex = 0;
            this.lstViewLoginConfig.UseCompatibleStateImageBehavior = false;
            this.lstViewLoginConfig.View = System.Windows.Forms.View.Details;
            this.lstViewLoginConfig.MouseClick += new System.Windows.Forms.MouseEventHandler(this.lstViewLoginConfig_MouseClick);
            this.lstViewLoginConfig.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.lstViewLoginConfig_MouseDoubleClick);
            // 
            // chRegisterKey
            // 
            this.chRegisterKey.Text = "nRegKey";
            this.chRegisterKey.Width = 0;
            // 
            // chLoginUsername
            // 
            this.chLoginUsername.Text = "LoginUsername";
            this.chLoginUsername.Width = 150;
            // 
            // chDatabaseType
            // 
            this.chDatabaseType.Text = "DatabaseType";
            this.chDatabaseType.Width = 100;
            // 
            // chServer
            // 
            this.chServer.Text = "Server";
            this.chServer.Width = 100;
            // 
            // chUsername
            // 
            this.chUsername.Text = "Username";
            this.chUsername.Width = 100;
            // 
            // chPassword
            // 
            this.chPassword.Text = "Password";
            this.chPassword.Width = 80;
            // 
            // chPort
            // 
            this.chPort.Text = "Port";
            this.chPort.Width = 60;
            // 
            // chDatabase
            // 
            this.chDatabase.Text = "Database";
            // 
            // btnConnectionCheck
            // 
            this.btnConnectionCheck.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnConnectionCheck.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnConnectionCheck.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.btnConnectionCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnConnectionCheck.Location = new System.Drawing.Point(150, 8);
            this.btnConnectionCheck.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnConnectionCheck.Name = "btnConnectionCheck";
            this.btnConnectionCheck.Size = new System.Drawing.Size(90, 30);
            this.btnConnectionCheck.TabIndex = 1;
            this.btnConnectionCheck.Text = "Connect";
            this.btnConnectionCheck.UseVisualStyleBackColor = false;
            this.btnConnectionCheck.Click += new System.EventHandler(this.btnConnectionCheck_Click);
            // 
            // btnNew
            // 
            this.btnNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnNew.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnNew.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.btnNew.Image = global::TBUtility.Properties.Resources.New;
            this.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNew.Location = new System.Drawing.Point(248, 8);
            this.btnNew.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnNew.Name = "btnNew";
            this.btnNew.Size = new System.Drawing.Size(84, 30);
            this.btnNew.TabIndex = 2;
            this.btnNew.Text = "[+] New";
            this.btnNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnNew.UseVisualStyleBackColor = false;
            this.btnNew.Click += new System.EventHandler(this.btnNew_Click);
            // 
            // btnSave
            // 
            this.btnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSave.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnSave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.btnSave.Image = global::TBUtility.Properties.Resources.Save;
            this.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnSave.Location = new System.Drawing.Point(336, 8);
            this.btnSave.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(84, 30);
            this.btnSave.TabIndex = 3;
            this.btnSave.Text = "Save";
            this.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnClose.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.btnClose.Image = global::TBUtility.Properties.Resources.Close;
            this.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnClose.Location = new System.Drawing.Point(424, 8);
            this.btnClose.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(84, 30);
            this.btnClose.TabIndex = 4;
            this.btnClose.Text = "&Close";
            this.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // cmsLoginConfig
            // 
            this.cmsLoginConfig.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.cmsLoginConfig.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.btnDelete});
            this.cmsLoginConfig.Name = "cmsLoginConfig";
            this.cmsLoginConfig.Size = new System.Drawing.Size(140, 30);
            // 
            // btnDelete
            // 
            this.btnDelete.Image = global::TBUtility.Properties.Resources.Delete;
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(139, 26);
            this.btnDelete.Text = "[+] Delete";
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btnMapQueryToAcctPkg
            // 
            this.btnMapQueryToAcctPkg.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.btnMapQueryToAcctPkg.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnMapQueryToAcctPkg.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.btnMapQueryToAcctPkg.Image = global::TBUtility.Properties.Resources.Query;
            this.btnMapQueryToAcctPkg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnMapQueryToAcctPkg.Location = new System.Drawing.Point(8, 8);
            this.btnMapQueryToAcctPkg.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnMapQueryToAcctPkg.Name = "btnMapQueryToAcctPkg";
            this.btnMapQueryToAcctPkg.Size = new System.Drawing.Size(110, 30);
            this.btnMapQueryToAcctPkg.TabIndex = 0;
            this.btnMapQueryToAcctPkg.Text = "Map Query ";
            this.btnMapQueryToAcctPkg.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnMapQueryToAcctPkg.UseVisualStyleBackColor = false;
            this.btnMapQueryToAcctPkg.Visible = false;
            this.btnMapQueryToAcctPkg.Click += new System.EventHandler(this.btnMapQueryToAcctPkg_Click);
            // 
            // Frm_LoginConfiguration
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(520, 560);
            this.Controls.Add(this.splitContainer1);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
            this.KeyPreview = true;
            this.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.Name = "Frm_LoginConfiguration";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "ChangeConnection";
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.Frm_LoginConfiguration_KeyDown);
            this.grpDatabaseConfig.ResumeLayout(false);
            this.grpDatabaseConfig.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.splitContainer0.Panel1.ResumeLayout(false);
            this.splitContainer0.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer0)).EndInit();
            this.splitContainer0.ResumeLayout(false);
            this.cmsLoginConfig.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.ComboBox cmbDBName;
        private System.Windows.Forms.Button btnClose;
        private System.Windows.Forms.Button btnSave;
        private System.Windows.Forms.TextBox txtDatabase;
        private System.Windows.Forms.TextBox txtDBPort;
        private System.Windows.Forms.TextBox txtServerPwd;
        private System.Windows.Forms.TextBox txtServerUser;
        private System.Windows.Forms.TextBox txtDBServer;
        private System.Windows.Forms.TextBox txtLoginUser;
        private System.Windows.Forms.Label lblDatabase;
        private System.Windows.Forms.Label lblPort;
        private System.Windows.Forms.Label lblPassword;
        private System.Windows.Forms.Label lblUser;
        private System.Windows.Forms.Label lblServerDetails;
        private System.Windows.Forms.Label lblSelectDB;
        private System.Windows.Forms.Label lblLoginUser;
        private System.Windows.Forms.GroupBox grpDatabaseConfig;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.SplitContainer splitContainer0;
        private System.Windows.Forms.ListView lstViewLoginConfig;
        private System.Windows.Forms.ColumnHeader chRegisterKey;
        private System.Windows.Forms.ColumnHeader chLoginUsername;
        private System.Windows.Forms.ColumnHeader chDatabaseType;
        private System.Windows.Forms.ColumnHeader chServer;
        private System.Windows.Forms.ColumnHeader chUsername;
        private System.Windows.Forms.ColumnHeader chPassword;
        private System.Windows.Forms.ColumnHeader chPort;
        private System.Windows.Forms.ColumnHeader chDatabase;
        private System.Windows.Forms.ContextMenuStrip cmsLoginConfig;
        private System.Windows.Forms.ToolStripMenuItem btnDelete;
        private System.Windows.Forms.Button btnNew;
        private System.Windows.Forms.CheckBox chk_showpassword;
        private System.Windows.Forms.Button btnConnectionCheck;
        private System.Windows.Forms.Button btnMapUnitToAcctPkg;
        private System.Windows.Forms.Button btnMapQueryToAcctPkg;
    }
}
