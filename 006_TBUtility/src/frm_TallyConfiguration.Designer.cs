namespace TBUtility
{
    partial class frm_TallyConfiguration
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
            this.lblTitle = new System.Windows.Forms.Label();
            this.serverNameLabel = new System.Windows.Forms.Label();
            this.lblTallyPort = new System.Windows.Forms.Label();
            this.txtTallyServer = new WebControl.WebTextBox();
            this.txtPortNumber = new WebControl.WebTextBox();
            this.footerLabel = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.browseButton = new System.Windows.Forms.Button();
            this.pathLabel = new System.Windows.Forms.Label();
            this.txtTDLPath = new WebControl.WebTextBox();
            this.noteLabel = new System.Windows.Forms.Label();
            this.cancelButton = new System.Windows.Forms.Button();
            this.saveButton = new System.Windows.Forms.Button();
            this.OpenFile = new System.Windows.Forms.OpenFileDialog();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblTitle
            // 
            this.lblTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTitle.Font = new System.Drawing.Font("OpenSymbol", 12F, System.Drawing.FontStyle.Bold);
            this.lblTitle.ForeColor = System.Drawing.Color.Navy;
            this.lblTitle.Location = new System.Drawing.Point(0, 0);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.Size = new System.Drawing.Size(254, 19);
            this.lblTitle.TabIndex = 14;
            this.lblTitle.Text = "Tally.ERP Configuration";
            this.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // serverNameLabel
            // 
            this.serverNameLabel.AutoSize = true;
            this.serverNameLabel.BackColor = System.Drawing.Color.Transparent;
            this.serverNameLabel.Font = new System.Drawing.Font("OpenSymbol", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.serverNameLabel.ForeColor = System.Drawing.Color.Black;
            this.serverNameLabel.Location = new System.Drawing.Point(16, 44);
            this.serverNameLabel.Name = "serverNameLabel";
            this.serverNameLabel.Size = new System.Drawing.Size(54, 19);
            this.serverNameLabel.TabIndex = 16;
            this.serverNameLabel.Text = "Server";
            // 
            // lblTallyPort
            // 
            this.lblTallyPort.AutoSize = true;
            this.lblTallyPort.BackColor = System.Drawing.Color.Transparent;
            this.lblTallyPort.Font = new System.Drawing.Font("OpenSymbol", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTallyPort.ForeColor = System.Drawing.Color.Black;
            this.lblTallyPort.Location = new System.Drawing.Point(16, 108);
            this.lblTallyPort.Name = "lblTallyPort";
            this.lblTallyPort.Size = new System.Drawing.Size(35, 19);
            this.lblTallyPort.TabIndex = 15;
            this.lblTallyPort.Text = "Port";
            // 
            // txtTallyServer
            // 
            this.txtTallyServer.AddAllAutoCompleteValues = false;
            this.txtTallyServer.AutoCompleteDataSource = null;
            this.txtTallyServer.AutoFill = false;
            this.txtTallyServer.AutoFormat = WebControl.WebTextBox.AUTOFORMAT_SETTINGS.TEXT_RESET;
            this.txtTallyServer.BackColor = System.Drawing.SystemColors.Window;
            this.txtTallyServer.BlankColor = System.Drawing.Color.LightYellow;
            this.txtTallyServer.CheckList = null;
            this.txtTallyServer.CurrencyLocale = null;
            this.txtTallyServer.DateFormat = null;
            this.txtTallyServer.EnableNumericTextboxStyle = false;
            this.txtTallyServer.FloatValue = 0F;
            this.txtTallyServer.FocusedColor = System.Drawing.Color.LightBlue;
            this.txtTallyServer.FocusedForeColor = System.Drawing.Color.Black;
            this.txtTallyServer.ForceUpper = false;
            this.txtTallyServer.ForeColor = System.Drawing.Color.Black;
            this.txtTallyServer.FromDateField = false;
            this.txtTallyServer.FromDateMandatory = false;
            this.txtTallyServer.Key = "";
            this.txtTallyServer.LimitValue = 0;
            this.txtTallyServer.Location = new System.Drawing.Point(118, 44);
            this.txtTallyServer.Name = "txtTallyServer";
            this.txtTallyServer.NumberFormat = null;
            this.txtTallyServer.NumericString = null;
            this.txtTallyServer.ReadOnly = false;
            this.txtTallyServer.Size = new System.Drawing.Size(120, 26);
            this.txtTallyServer.TabIndex = 19;
            this.txtTallyServer.Type = WebControl.WebTextBox.INPUTTYPES_SETTINGS.TYPES_ALPHA;
            this.txtTallyServer.UnderlineStyle = true;
            this.txtTallyServer.UseTabKey = true;
            // 
            // txtPortNumber
            // 
            this.txtPortNumber.AddAllAutoCompleteValues = false;
            this.txtPortNumber.AutoCompleteDataSource = null;
            this.txtPortNumber.AutoFill = false;
            this.txtPortNumber.AutoFormat = WebControl.WebTextBox.AUTOFORMAT_SETTINGS.TEXT_RESET;
            this.txtPortNumber.BackColor = System.Drawing.SystemColors.Window;
            this.txtPortNumber.BlankColor = System.Drawing.Color.LightYellow;
            this.txtPortNumber.CheckList = null;
            this.txtPortNumber.CurrencyLocale = null;
            this.txtPortNumber.DateFormat = null;
            this.txtPortNumber.EnableNumericTextboxStyle = false;
            this.txtPortNumber.FloatValue = 0F;
            this.txtPortNumber.FocusedColor = System.Drawing.Color.LightBlue;
            this.txtPortNumber.FocusedForeColor = System.Drawing.Color.Black;
            this.txtPortNumber.ForceUpper = false;
            this.txtPortNumber.ForeColor = System.Drawing.Color.Black;
            this.txtPortNumber.FromDateField = false;
            this.txtPortNumber.FromDateMandatory = false;
            this.txtPortNumber.Key = "";
            this.txtPortNumber.LimitValue = 0;
            this.txtPortNumber.Location = new System.Drawing.Point(118, 108);
            this.txtPortNumber.Name = "txtPortNumber";
            this.txtPortNumber.NumberFormat = null;
            this.txtPortNumber.NumericString = null;
            this.txtPortNumber.ReadOnly = false;
            this.txtPortNumber.Size = new System.Drawing.Size(100, 26);
            this.txtPortNumber.TabIndex = 18;
            this.txtPortNumber.Type = WebControl.WebTextBox.INPUTTYPES_SETTINGS.TYPES_ALPHA;
            this.txtPortNumber.UnderlineStyle = true;
            this.txtPortNumber.UseTabKey = true;
            // 
            // footerLabel
            // 
            this.footerLabel.BackColor = System.Drawing.Color.LightSkyBlue;
            this.footerLabel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.footerLabel.Font = new System.Drawing.Font("OpenSymbol", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.footerLabel.ForeColor = System.Drawing.Color.Black;
            this.footerLabel.Location = new System.Drawing.Point(16, 98);
            this.footerLabel.Name = "footerLabel";
            this.footerLabel.Size = new System.Drawing.Size(232, 3);
            this.footerLabel.TabIndex = 21;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.browseButton);
            this.panel1.Controls.Add(this.pathLabel);
            this.panel1.Controls.Add(this.txtTDLPath);
            this.panel1.Controls.Add(this.serverNameLabel);
            this.panel1.Controls.Add(this.lblTallyPort);
            this.panel1.Controls.Add(this.txtPortNumber);
            this.panel1.Controls.Add(this.txtTallyServer);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 19);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(254, 222);
            this.panel1.TabIndex = 22;
            // 
            // browseButton
            // 
            this.browseButton.BackColor = System.Drawing.Color.Transparent;
            this.browseButton.Font = new System.Drawing.Font("OpenSymbol", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.browseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.browseButton.Location = new System.Drawing.Point(96, 145);
            this.browseButton.Name = "browseButton";
            this.browseButton.Size = new System.Drawing.Size(76, 22);
            this.browseButton.TabIndex = 26;
            this.browseButton.Text = "Browse";
            this.browseButton.UseVisualStyleBackColor = true;
            this.browseButton.Click += new System.EventHandler(this.cmdBrowse_Click);
            // 
            // pathLabel
            // 
            this.pathLabel.AutoSize = true;
            this.pathLabel.BackColor = System.Drawing.Color.Transparent;
            this.pathLabel.Font = new System.Drawing.Font("OpenSymbol", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.pathLabel.ForeColor = System.Drawing.Color.Black;
            this.pathLabel.Location = new System.Drawing.Point(16, 135);
            this.pathLabel.Name = "pathLabel";
            this.pathLabel.Size = new System.Drawing.Size(75, 19);
            this.pathLabel.TabIndex = 23;
            this.pathLabel.Text = "TDL Path";
            // 
            // txtTDLPath
            // 
            this.txtTDLPath.AddAllAutoCompleteValues = false;
            this.txtTDLPath.AutoCompleteDataSource = null;
            this.txtTDLPath.AutoFill = false;
            this.txtTDLPath.AutoFormat = WebControl.WebTextBox.AUTOFORMAT_SETTINGS.TEXT_RESET;
            this.txtTDLPath.BackColor = System.Drawing.SystemColors.Window;
            this.txtTDLPath.BlankColor = System.Drawing.Color.LightYellow;
            this.txtTDLPath.CheckList = null;
            this.txtTDLPath.CurrencyLocale = null;
            this.txtTDLPath.DateFormat = null;
            this.txtTDLPath.EnableNumericTextboxStyle = false;
            this.txtTDLPath.FloatValue = 0F;
            this.txtTDLPath.FocusedColor = System.Drawing.Color.LightBlue;
            this.txtTDLPath.FocusedForeColor = System.Drawing.Color.Black;
            this.txtTDLPath.ForceUpper = false;
            this.txtTDLPath.ForeColor = System.Drawing.Color.Black;
            this.txtTDLPath.FromDateField = false;
            this.txtTDLPath.FromDateMandatory = false;
            this.txtTDLPath.Key = "";
            this.txtTDLPath.LimitValue = 0;
            this.txtTDLPath.Location = new System.Drawing.Point(16, 162);
            this.txtTDLPath.Name = "txtTDLPath";
            this.txtTDLPath.NumberFormat = null;
            this.txtTDLPath.NumericString = null;
            this.txtTDLPath.ReadOnly = false;
            this.txtTDLPath.Size = new System.Drawing.Size(222, 26);
            this.txtTDLPath.TabIndex = 22;
            this.txtTDLPath.Type = WebControl.WebTextBox.INPUTTYPES_SETTINGS.TYPES_ALPHA;
            this.txtTDLPath.UnderlineStyle = true;
            this.txtTDLPath.UseTabKey = true;
            // 
            // noteLabel
            // 
            this.noteLabel.BackColor = System.Drawing.Color.LightSkyBlue;
            this.noteLabel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.noteLabel.Font = new System.Drawing.Font("OpenSymbol", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.noteLabel.ForeColor = System.Drawing.Color.Black;
            this.noteLabel.Location = new System.Drawing.Point(16, 181);
            this.noteLabel.Name = "noteLabel";
            this.noteLabel.Size = new System.Drawing.Size(232, 3);
            this.noteLabel.TabIndex = 27;
            // 
            // cancelButton
            // 
            this.cancelButton.BackColor = System.Drawing.Color.Transparent;
            this.cancelButton.Font = new System.Drawing.Font("OpenSymbol", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cancelButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cancelButton.Location = new System.Drawing.Point(172, 193);
            this.cancelButton.Name = "cancelButton";
            this.cancelButton.Size = new System.Drawing.Size(60, 25);
            this.cancelButton.TabIndex = 25;
            this.cancelButton.Text = "Cancel";
            this.cancelButton.UseVisualStyleBackColor = true;
            this.cancelButton.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // saveButton
            // 
            this.saveButton.BackColor = System.Drawing.Color.Transparent;
            this.saveButton.Font = new System.Drawing.Font("OpenSymbol", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.saveButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.saveButton.Location = new System.Drawing.Point(100, 193);
            this.saveButton.Name = "saveButton";
            this.saveButton.Size = new System.Drawing.Size(60, 25);
            this.saveButton.TabIndex = 24;
            this.saveButton.Text = "Submit";
            this.saveButton.UseVisualStyleBackColor = true;
            this.saveButton.Click += new System.EventHandler(this.btnSubmit_Click);
            // 
            // OpenFile
            // 
            this.OpenFile.FileName = "openFileDialog1";
            // 
            // frm_TallyConfiguration
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(256, 244);
            this.Controls.Add(this.cancelButton);
            this.Controls.Add(this.saveButton);
            this.Controls.Add(this.noteLabel);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.footerLabel);
            this.Controls.Add(this.lblTitle);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frm_TallyConfiguration";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Configuration";
            this.Load += new System.EventHandler(this.frm_TallyConfiguration_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label lblTitle;
        internal System.Windows.Forms.Label serverNameLabel;
        internal System.Windows.Forms.Label lblTallyPort;
        private WebControl.WebTextBox txtTallyServer;
        private WebControl.WebTextBox txtPortNumber;
        internal System.Windows.Forms.Label footerLabel;
        private System.Windows.Forms.Panel panel1;
        internal System.Windows.Forms.Label noteLabel;
        internal System.Windows.Forms.Button cancelButton;
        internal System.Windows.Forms.Button saveButton;
        internal System.Windows.Forms.Button browseButton;
        internal System.Windows.Forms.Label pathLabel;
        private WebControl.WebTextBox txtTDLPath;
        private System.Windows.Forms.OpenFileDialog OpenFile;

    }
}
