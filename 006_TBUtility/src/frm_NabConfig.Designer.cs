using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using Support;
using WebControl;

namespace TBUtility
{
	public class frm_NabConfig : Form
	{
		public frm_NabConfig()
		{
			this.InitializeComponent();
		}

		private bool ValidateInput()
		{
			bool isValid = ResourceHolder.are(4264) != 0;
			if (this.txtServer.Text == "")
			{
				MessageBox.Show(EmbeddedResources.asa(10662), TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons)ResourceHolder.are(4268), (MessageBoxIcon)ResourceHolder.are(4272));
				this.txtServer.Focus();
				return ResourceHolder.are(4280) != 0;
			}
			if (this.txtDatabase.Text == "")
			{
				MessageBox.Show(EmbeddedResources.asa(10707), TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons)ResourceHolder.are(4284), (MessageBoxIcon)ResourceHolder.are(4288));
				this.txtDatabase.Focus();
				return ResourceHolder.are(4296) != 0;
			}
			if (this.txtUser.Text == "")
			{
				MessageBox.Show(EmbeddedResources.asa(10762), TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons)ResourceHolder.are(4300), (MessageBoxIcon)ResourceHolder.are(4304));
				this.txtUser.Focus();
				return ResourceHolder.are(4312) != 0;
			}
			if (this.txtPassword.Text == "")
			{
				MessageBox.Show(EmbeddedResources.asa(10803), TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons)ResourceHolder.are(4316), (MessageBoxIcon)ResourceHolder.are(4320));
				this.txtPassword.Focus();
				return ResourceHolder.are(4328) != 0;
			}
			return isValid;
		}

		private void btnOk_Click(object sender, EventArgs e)
		{
			if (this.ValidateInput())
			{
				this.SaveConfig();
			}
		}

		private void btnCancel_Click(object sender, EventArgs e)
		{
			this.Close();
		}

		private void SaveConfig()
		{
			StringBuilder sb = new StringBuilder();
			sb.Append(EmbeddedResources.asa(10846));
			sb.Append(EmbeddedResources.asa(10879));
			sb.Append(EmbeddedResources.asa(10904) + TextHelper.Normalize(this.txtServer.Text) + EmbeddedResources.asa(10925));
			sb.Append(EmbeddedResources.asa(10948) + TextHelper.Normalize(this.txtDatabase.Text) + EmbeddedResources.asa(10977));
			sb.Append(EmbeddedResources.asa(11008) + TextHelper.Normalize(this.txtUser.Text) + EmbeddedResources.asa(11029));
			sb.Append(EmbeddedResources.asa(11052) + NavisionPasswordCipher.Encode(TextHelper.Normalize(this.txtPassword.Text)) + EmbeddedResources.asa(11073));
			sb.Append(EmbeddedResources.asa(11096));
			sb.Append(EmbeddedResources.asa(11123));
			try
			{
				if (!Directory.Exists(this.configFolder))
				{
					Directory.CreateDirectory(this.configFolder);
				}
				if (Directory.Exists(this.configFolder))
				{
					if (File.Exists(this.configFolder + EmbeddedResources.asa(644) + this.configFileName))
					{
						File.Delete(this.configFolder + EmbeddedResources.asa(644) + this.configFileName);
					}
					File.WriteAllText(this.configFolder + EmbeddedResources.asa(644) + this.configFileName, Convert.ToString(sb));
					this.DialogResult = (DialogResult)ResourceHolder.are(4332);
					this.Close();
				}
				MessageBox.Show(EmbeddedResources.asa(11158), TBUtility.Tally.GlobalVeriable.ApplicationName, (MessageBoxButtons)ResourceHolder.are(4336), (MessageBoxIcon)ResourceHolder.are(4340));
				this.ClearFields();
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, TBUtility.Tally.GlobalVeriable.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void ClearFields()
		{
			this.txtPassword.Text = "";
			this.txtServer.Text = "";
			this.txtUser.Text = "";
			this.txtDatabase.Text = "";
		}

		private void LoadConfig()
		{
			try
			{
				string configPath = Application.StartupPath + EmbeddedResources.asa(11207);
				XmlDataDocument doc = new XmlDataDocument();
				doc.XmlResolver = null;
				doc.Load(configPath);
				XmlNode node = doc.SelectSingleNode(EmbeddedResources.asa(11252));
				if (node != null)
				{
					this.txtServer.Text = node.InnerText;
				}
				node = doc.SelectSingleNode(EmbeddedResources.asa(11319));
				if (node != null)
				{
					this.txtDatabase.Text = node.InnerText;
				}
				node = doc.SelectSingleNode(EmbeddedResources.asa(11394));
				if (node != null)
				{
					this.txtUser.Text = node.InnerText;
				}
				node = doc.SelectSingleNode(EmbeddedResources.asa(11461));
				if (node != null)
				{
					this.txtPassword.Text = NavisionPasswordCipher.Decode(node.InnerText);
				}
			}
			catch (Exception)
			{
			}
		}

		private void frm_NabConfig_Load(object sender, EventArgs e)
		{
			this.LoadConfig();
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				bool flag = this.components != null;
				if (flag)
				{
					this.components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		private void InitializeComponent()
		{
			global::System.ComponentModel.ComponentResourceManager resources = new global::System.ComponentModel.ComponentResourceManager(typeof(frm_NabConfig));
			this.btnCancel = new Button();
			this.btnOk = new Button();
			this.txtPassword = new WebTextBox();
			this.lblPassword = new Label();
			this.txtUser = new WebTextBox();
			this.lblUser = new Label();
			this.txtDatabase = new WebTextBox();
			this.txtServer = new WebTextBox();
			this.lblServer = new Label();
			this.lblDatabase = new Label();
			base.SuspendLayout();
			this.btnCancel.BackColor = global::System.Drawing.Color.Transparent;
			this.btnCancel.Font = new global::System.Drawing.Font(EmbeddedResources.asa(861), ResourceHolder.dqn(4344), (global::System.Drawing.FontStyle)ResourceHolder.are(4348), (global::System.Drawing.GraphicsUnit)ResourceHolder.are(4352), (byte)ResourceHolder.are(4356));
			this.btnCancel.Image = (global::System.Drawing.Image)resources.GetObject(EmbeddedResources.asa(11528));
			this.btnCancel.ImageAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
			this.btnCancel.Location = new global::System.Drawing.Point(ResourceHolder.are(4364), ResourceHolder.are(4368));
			this.btnCancel.Name = EmbeddedResources.asa(11559);
			this.btnCancel.Size = new global::System.Drawing.Size(ResourceHolder.are(4372), ResourceHolder.are(4376));
			this.btnCancel.TabIndex = ResourceHolder.are(4380);
			this.btnCancel.Text = EmbeddedResources.asa(11578);
			this.btnCancel.UseVisualStyleBackColor = ResourceHolder.are(4384) != 0;
			this.btnCancel.Click += new global::System.EventHandler(this.btnCancel_Click);
			this.btnOk.BackColor = global::System.Drawing.Color.Transparent;
			this.btnOk.Font = new global::System.Drawing.Font(EmbeddedResources.asa(861), ResourceHolder.dqn(4388), (global::System.Drawing.FontStyle)ResourceHolder.are(4392), (global::System.Drawing.GraphicsUnit)ResourceHolder.are(4396), (byte)ResourceHolder.are(4400));
			this.btnOk.Image = (global::System.Drawing.Image)resources.GetObject(EmbeddedResources.asa(11603));
			this.btnOk.ImageAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
			this.btnOk.Location = new global::System.Drawing.Point(ResourceHolder.are(4408), ResourceHolder.are(4412));
			this.btnOk.Name = EmbeddedResources.asa(1074);
			this.btnOk.Size = new global::System.Drawing.Size(ResourceHolder.are(4416), ResourceHolder.are(4420));
			this.btnOk.TabIndex = ResourceHolder.are(4424);
			this.btnOk.Text = EmbeddedResources.asa(11632);
			this.btnOk.UseVisualStyleBackColor = ResourceHolder.are(4428) != 0;
			this.btnOk.Click += new global::System.EventHandler(this.btnOk_Click);
			this.txtPassword.AutoFormat = (WebTextBox.AUTOFORMAT_SETTINGS)ResourceHolder.are(4432);
			this.txtPassword.BackColor = global::System.Drawing.Color.MintCream;
			this.txtPassword.DataType = (short)ResourceHolder.are(4436);
			this.txtPassword.InputType = (WebTextBox.INPUTTYPES_SETTINGS)ResourceHolder.are(4444);
			this.txtPassword.Location = new global::System.Drawing.Point(ResourceHolder.are(4452), ResourceHolder.are(4456));
			this.txtPassword.MaxLength = ResourceHolder.are(4472);
			this.txtPassword.Name = EmbeddedResources.asa(11655);
			this.txtPassword.PasswordChar = (char)ResourceHolder.are(4492);
			this.txtPassword.PrecisionSize = (WebTextBox.PRECISION_SETTINGS)ResourceHolder.are(4496);
			this.txtPassword.ResizeImage = null;
			this.txtPassword.RoundOff = null;
			this.txtPassword.Size = new global::System.Drawing.Size(ResourceHolder.are(4512), ResourceHolder.are(4516));
			this.txtPassword.TabIndex = ResourceHolder.are(4520);
			this.lblPassword.AutoSize = ResourceHolder.are(4524) != 0;
			this.lblPassword.BackColor = global::System.Drawing.Color.Transparent;
			this.lblPassword.Font = new global::System.Drawing.Font(EmbeddedResources.asa(861), ResourceHolder.dqn(4528), (global::System.Drawing.FontStyle)ResourceHolder.are(4532), (global::System.Drawing.GraphicsUnit)ResourceHolder.are(4536), (byte)ResourceHolder.are(4540));
			this.lblPassword.Location = new global::System.Drawing.Point(ResourceHolder.are(4544), ResourceHolder.are(4548));
			this.lblPassword.Name = EmbeddedResources.asa(6644);
			this.lblPassword.Size = new global::System.Drawing.Size(ResourceHolder.are(4552), ResourceHolder.are(4556));
			this.lblPassword.TabIndex = ResourceHolder.are(4560);
			this.lblPassword.Text = EmbeddedResources.asa(3306);
			this.txtUser.AutoFormat = (WebTextBox.AUTOFORMAT_SETTINGS)ResourceHolder.are(4564);
			this.txtUser.BackColor = global::System.Drawing.Color.MintCream;
			this.txtUser.DataType = (short)ResourceHolder.are(4568);
			this.txtUser.InputType = (WebTextBox.INPUTTYPES_SETTINGS)ResourceHolder.are(4576);
			this.txtUser.Location = new global::System.Drawing.Point(ResourceHolder.are(4584), ResourceHolder.are(4588));
			this.txtUser.MaxLength = ResourceHolder.are(4604);
			this.txtUser.Name = EmbeddedResources.asa(6490);
			this.txtUser.PrecisionSize = (WebTextBox.PRECISION_SETTINGS)ResourceHolder.are(4624);
			this.txtUser.ResizeImage = null;
			this.txtUser.RoundOff = null;
			this.txtUser.Size = new global::System.Drawing.Size(ResourceHolder.are(4640), ResourceHolder.are(4644));
			this.txtUser.TabIndex = ResourceHolder.are(4648);
			this.lblUser.AutoSize = ResourceHolder.are(4652) != 0;
			this.lblUser.BackColor = global::System.Drawing.Color.Transparent;
			this.lblUser.Font = new global::System.Drawing.Font(EmbeddedResources.asa(861), ResourceHolder.dqn(4656), (global::System.Drawing.FontStyle)ResourceHolder.are(4660), (global::System.Drawing.GraphicsUnit)ResourceHolder.are(4664), (byte)ResourceHolder.are(4668));
			this.lblUser.Location = new global::System.Drawing.Point(ResourceHolder.are(4672), ResourceHolder.are(4676));
			this.lblUser.Name = EmbeddedResources.asa(6686);
			this.lblUser.Size = new global::System.Drawing.Size(ResourceHolder.are(4680), ResourceHolder.are(4684));
			this.lblUser.TabIndex = ResourceHolder.are(4688);
			this.lblUser.Text = EmbeddedResources.asa(7021);
			this.txtDatabase.AutoFormat = (WebTextBox.AUTOFORMAT_SETTINGS)ResourceHolder.are(4692);
			this.txtDatabase.BackColor = global::System.Drawing.Color.MintCream;
			this.txtDatabase.DataType = (short)ResourceHolder.are(4696);
			this.txtDatabase.InputType = (WebTextBox.INPUTTYPES_SETTINGS)ResourceHolder.are(4704);
			this.txtDatabase.Location = new global::System.Drawing.Point(ResourceHolder.are(4712), ResourceHolder.are(4716));
			this.txtDatabase.MaxLength = ResourceHolder.are(4732);
			this.txtDatabase.Name = EmbeddedResources.asa(6436);
			this.txtDatabase.PrecisionSize = (WebTextBox.PRECISION_SETTINGS)ResourceHolder.are(4752);
			this.txtDatabase.ResizeImage = null;
			this.txtDatabase.RoundOff = null;
			this.txtDatabase.Size = new global::System.Drawing.Size(ResourceHolder.are(4768), ResourceHolder.are(4772));
			this.txtDatabase.TabIndex = ResourceHolder.are(4776);
			this.txtServer.AutoFormat = (WebTextBox.AUTOFORMAT_SETTINGS)ResourceHolder.are(4780);
			this.txtServer.BackColor = global::System.Drawing.Color.MintCream;
			this.txtServer.DataType = (short)ResourceHolder.are(4784);
			this.txtServer.InputType = (WebTextBox.INPUTTYPES_SETTINGS)ResourceHolder.are(4792);
			this.txtServer.Location = new global::System.Drawing.Point(ResourceHolder.are(4800), ResourceHolder.are(4804));
			this.txtServer.MaxLength = ResourceHolder.are(4820);
			this.txtServer.Name = EmbeddedResources.asa(11678);
			this.txtServer.PrecisionSize = (WebTextBox.PRECISION_SETTINGS)ResourceHolder.are(4840);
			this.txtServer.ResizeImage = null;
			this.txtServer.RoundOff = null;
			this.txtServer.Size = new global::System.Drawing.Size(ResourceHolder.are(4856), ResourceHolder.are(4860));
			this.txtServer.TabIndex = ResourceHolder.are(4864);
			this.lblServer.AutoSize = ResourceHolder.are(4868) != 0;
			this.lblServer.BackColor = global::System.Drawing.Color.Transparent;
			this.lblServer.Font = new global::System.Drawing.Font(EmbeddedResources.asa(861), ResourceHolder.dqn(4872), (global::System.Drawing.FontStyle)ResourceHolder.are(4876), (global::System.Drawing.GraphicsUnit)ResourceHolder.are(4880), (byte)ResourceHolder.are(4884));
			this.lblServer.Location = new global::System.Drawing.Point(ResourceHolder.are(4888), ResourceHolder.are(4892));
			this.lblServer.Name = EmbeddedResources.asa(758);
			this.lblServer.Size = new global::System.Drawing.Size(ResourceHolder.are(4896), ResourceHolder.are(4900));
			this.lblServer.TabIndex = ResourceHolder.are(4904);
			this.lblServer.Text = EmbeddedResources.asa(11701);
			this.lblDatabase.AutoSize = ResourceHolder.are(4908) != 0;
			this.lblDatabase.BackColor = global::System.Drawing.Color.Transparent;
			this.lblDatabase.Font = new global::System.Drawing.Font(EmbeddedResources.asa(861), ResourceHolder.dqn(4912), (global::System.Drawing.FontStyle)ResourceHolder.are(4916), (global::System.Drawing.GraphicsUnit)ResourceHolder.are(4920), (byte)ResourceHolder.are(4924));
			this.lblDatabase.Location = new global::System.Drawing.Point(ResourceHolder.are(4928), ResourceHolder.are(4932));
			this.lblDatabase.Name = EmbeddedResources.asa(876);
			this.lblDatabase.Size = new global::System.Drawing.Size(ResourceHolder.are(4936), ResourceHolder.are(4940));
			this.lblDatabase.TabIndex = ResourceHolder.are(4944);
			this.lblDatabase.Text = EmbeddedResources.asa(11728);
			base.AutoScaleDimensions = new global::System.Drawing.SizeF(ResourceHolder.dqn(4948), ResourceHolder.dqn(4952));
			base.AutoScaleMode = (AutoScaleMode)ResourceHolder.are(4956);
			base.ClientSize = new global::System.Drawing.Size(ResourceHolder.are(4960), ResourceHolder.are(4964));
			base.Controls.Add(this.btnCancel);
			base.Controls.Add(this.btnOk);
			base.Controls.Add(this.txtPassword);
			base.Controls.Add(this.lblPassword);
			base.Controls.Add(this.txtUser);
			base.Controls.Add(this.lblUser);
			base.Controls.Add(this.txtDatabase);
			base.Controls.Add(this.txtServer);
			base.Controls.Add(this.lblServer);
			base.Controls.Add(this.lblDatabase);
			base.FormBorderStyle = FormBorderStyle.None;
			base.MaximizeBox = (ResourceHolder.are(4972) != 0);
			base.MinimizeBox = (ResourceHolder.are(4976) != 0);
			base.Name = EmbeddedResources.asa(11747);
			base.StartPosition = FormStartPosition.CenterParent;
			base.Text = EmbeddedResources.asa(11774);
			base.Load += new global::System.EventHandler(this.frm_NabConfig_Load);
			base.ResumeLayout(ResourceHolder.are(4984) != 0);
			this.PerformLayout();
		}

		private string configFolder = Application.StartupPath + EmbeddedResources.asa(11807);

		private string configFileName = EmbeddedResources.asa(11824);

		private global::System.ComponentModel.IContainer components = null;

		internal Button btnCancel;

		internal Button btnOk;

		private WebTextBox txtPassword;

		internal Label lblPassword;

		private WebTextBox txtUser;

		internal Label lblUser;

		private WebTextBox txtDatabase;

		private WebTextBox txtServer;

		internal Label lblServer;

		internal Label lblDatabase;
	}
}
