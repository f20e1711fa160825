/*
 * Shows a borderless dialog for picking one company from a DataTable that the caller supplies.
 * SendOPtion must run before the form loads, because the Load handler binds the combo box to that
 * table. Afterwards the caller reads CompanyName, which Load resets to empty and OK fills from the
 * combo text. The caller also reads IsSelectionCancel, which Cancel sets after confirmation.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Support;

namespace TBUtility
{
	public class frm_TallyCompanyList : Form
	{
		public frm_TallyCompanyList()
		{
			this.InitializeComponent();
		}

		public void SendOPtion(System.Data.DataTable dtcompany)
		{
			this.dtCompany = dtcompany;
		}

		private void BindCompanies()
		{
			this.cmbCompanyList.DataSource = this.dtCompany;
			this.cmbCompanyList.ValueMember = EmbeddedResources.asa(11851);
			this.cmbCompanyList.DisplayMember = EmbeddedResources.asa(11851);
			// Indexing Rows throws if the table has no rows, and a null table fails here too.
			this.cmbCompanyList.Text = Convert.ToString(this.dtCompany.Rows[ResourceHolder.are(4988)][ResourceHolder.are(4992)]);
		}

		private void frm_TallyCompanyList_Load(object sender, EventArgs e)
		{
			this.CompanyName = "";
			this.BindCompanies();
		}

		private void btnOk_Click(object sender, EventArgs e)
		{
			// CompanyName is set only when the selected index passes this check; otherwise it
			// keeps the empty value from Load.
			bool flag = this.cmbCompanyList.SelectedIndex >= ResourceHolder.are(4996);
			if (flag)
			{
				this.CompanyName = this.cmbCompanyList.Text;
			}
			this.Close();
		}

		private void btnCancel_Click(object sender, EventArgs e)
		{
			// The dialog closes only when the user's answer to the prompt matches the expected
			// result.
			bool flag = MessageBox.Show(EmbeddedResources.asa(11862), EmbeddedResources.asa(11927), (global::System.Windows.Forms.MessageBoxButtons)ResourceHolder.are(5000), (global::System.Windows.Forms.MessageBoxIcon)ResourceHolder.are(5004)) == (DialogResult)ResourceHolder.are(5008);
			if (flag)
			{
				this.IsSelectionCancel = (ResourceHolder.are(5012) != 0);
				this.Close();
			}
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
			this.btnCancel = new Button();
			this.btnOk = new Button();
			this.lblCompany = new Label();
			this.cmbCompanyList = new ComboBox();
			base.SuspendLayout();
			this.btnCancel.ImageAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
			this.btnCancel.Location = new global::System.Drawing.Point(ResourceHolder.are(5020), ResourceHolder.are(5024));
			this.btnCancel.Name = EmbeddedResources.asa(7139);
			this.btnCancel.Size = new global::System.Drawing.Size(ResourceHolder.are(5028), ResourceHolder.are(5032));
			this.btnCancel.TabIndex = ResourceHolder.are(5036);
			this.btnCancel.Text = EmbeddedResources.asa(11962);
			this.btnCancel.UseVisualStyleBackColor = ResourceHolder.are(5040) != 0;
			this.btnCancel.Click += new global::System.EventHandler(this.btnCancel_Click);
			this.btnOk.ImageAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
			this.btnOk.Location = new global::System.Drawing.Point(ResourceHolder.are(5048), ResourceHolder.are(5052));
			this.btnOk.Name = EmbeddedResources.asa(11975);
			this.btnOk.Size = new global::System.Drawing.Size(ResourceHolder.are(5056), ResourceHolder.are(5060));
			this.btnOk.TabIndex = ResourceHolder.are(5064);
			this.btnOk.Text = EmbeddedResources.asa(11990);
			this.btnOk.UseVisualStyleBackColor = ResourceHolder.are(5068) != 0;
			this.btnOk.Click += new global::System.EventHandler(this.btnOk_Click);
			this.lblCompany.AutoSize = ResourceHolder.are(5072) != 0;
			this.lblCompany.BackColor = global::System.Drawing.Color.Transparent;
			this.lblCompany.Font = new global::System.Drawing.Font(EmbeddedResources.asa(861), ResourceHolder.dqn(5076), (global::System.Drawing.FontStyle)ResourceHolder.are(5080), (global::System.Drawing.GraphicsUnit)ResourceHolder.are(5084), (byte)ResourceHolder.are(5088));
			this.lblCompany.Location = new global::System.Drawing.Point(ResourceHolder.are(5092), ResourceHolder.are(5096));
			this.lblCompany.Name = EmbeddedResources.asa(11999);
			this.lblCompany.Size = new global::System.Drawing.Size(ResourceHolder.are(5100), ResourceHolder.are(5104));
			this.lblCompany.TabIndex = ResourceHolder.are(5108);
			this.lblCompany.Text = EmbeddedResources.asa(12012);
			this.cmbCompanyList.DropDownStyle = (ComboBoxStyle)ResourceHolder.are(5112);
			this.cmbCompanyList.FormattingEnabled = (ResourceHolder.are(5116) != 0);
			this.cmbCompanyList.Location = new global::System.Drawing.Point(ResourceHolder.are(5120), ResourceHolder.are(5124));
			this.cmbCompanyList.Name = EmbeddedResources.asa(12063);
			this.cmbCompanyList.Size = new global::System.Drawing.Size(ResourceHolder.are(5128), ResourceHolder.are(5132));
			this.cmbCompanyList.TabIndex = ResourceHolder.are(5136);
			base.AutoScaleDimensions = new global::System.Drawing.SizeF(ResourceHolder.dqn(5140), ResourceHolder.dqn(5144));
			base.AutoScaleMode = (AutoScaleMode)ResourceHolder.are(5148);
			base.ClientSize = new global::System.Drawing.Size(ResourceHolder.are(5152), ResourceHolder.are(5156));
			base.Controls.Add(this.cmbCompanyList);
			base.Controls.Add(this.btnCancel);
			base.Controls.Add(this.btnOk);
			base.Controls.Add(this.lblCompany);
			base.FormBorderStyle = FormBorderStyle.None;
			base.MaximizeBox = (ResourceHolder.are(5164) != 0);
			base.MinimizeBox = (ResourceHolder.are(5168) != 0);
			base.Name = EmbeddedResources.asa(12092);
			base.ShowInTaskbar = (ResourceHolder.are(5172) != 0);
			base.StartPosition = FormStartPosition.CenterParent;
			base.Text = EmbeddedResources.asa(12133);
			base.Load += new global::System.EventHandler(this.frm_TallyCompanyList_Load);
			base.ResumeLayout(ResourceHolder.are(5180) != 0);
			this.PerformLayout();
		}

		public bool IsSelectionCancel;

		private DataTable dtCompany;

		public string CompanyName;

		private global::System.ComponentModel.IContainer components = null;

		internal Button btnCancel;

		internal Button btnOk;

		internal Label lblCompany;

		private ComboBox cmbCompanyList;
	}
}
