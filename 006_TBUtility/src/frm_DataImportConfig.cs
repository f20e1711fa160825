/*
 * A WinForms dialog that lets the user pick an accounting package or a configured database, and
 * saves that choice to an XML settings file. SendOption first fills the combo with package enum
 * names, then appends RefId entries from Frm_LoginConfiguration.LoadData. packageCount marks where
 * the package block ends, and the selection, save and clear logic all split on that index. On
 * load, the saved connectionstring is matched back to a combo entry; saving rewrites the file and
 * closes the dialog with OK. The combo keeps four parallel lists (Items, ItemData, ItemData1,
 * ItemData2), and every add, insert and remove here touches all four in step.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using GSTUtility;
using TBUtility.Tally;
using WebControl;

namespace TBUtility
{
	public class frm_DataImportConfig : Form
	{
		private int assesseeId;

		private int premiseId;

		private long userId;

		private int accountPkgId;

		private string accountPkgName;

		private AcctPkgDatabaseType accountPkgType;

		/// <summary>
		/// Base folder; the settings file lives in its Settings subfolder under configFileName.
		/// </summary>
		private string settingFolderPath = "";

		private string configFileName = "";

		/// <summary>
		/// Count of package entries at the start of the combo; any index at or above it is a
		/// database entry.
		/// </summary>
		private int packageCount;

		private IContainer components;

		private Label titleLabel;

		private Panel bottomPanel;

		internal Label noteLabel;

		internal Button saveButton;

		private WebCombo databaseCombo;

		private OpenFileDialog openFileDialog;

		private PictureBox logoPictureBox;

		internal Button configureButton;

		public int AccountPkgID
		{
			get
			{
				return accountPkgId;
			}
			set
			{
				accountPkgId = value;
			}
		}

		public string AccountPkgName
		{
			get
			{
				return accountPkgName;
			}
			set
			{
				accountPkgName = value;
			}
		}

		public AcctPkgDatabaseType AccountPkgType
		{
			get
			{
				return accountPkgType;
			}
			set
			{
				accountPkgType = value;
			}
		}

		public frm_DataImportConfig()
		{
			InitializeComponent();
		}

		/// <summary>
		/// Must run before the form loads, since the load handler builds the settings path from the
		/// folder and file name stored here.
		/// </summary>
		public void SendOption(string SettingFolderpath, string configPath, bool isPremium, string DealerType, long userID, int assesseeID = 0, int premiseID = 0)
		{
			settingFolderPath = SettingFolderpath;
			configFileName = configPath;
			assesseeId = assesseeID;
			premiseId = premiseID;
			userId = userID;
			DataSet ar;

			Type typeFromHandle = typeof(AcctPackgType);
			Array enumValues = Enum.GetValues(typeFromHandle);
			IEnumerator enumerator = default(IEnumerator);
			try
			{
				enumerator = enumValues.GetEnumerator();
				while (enumerator.MoveNext())
				{
					AcctPackgType acctPackgType = (AcctPackgType)enumerator.Current;
					// Non-premium users never see TreeVyapar.
					if (!isPremium && acctPackgType.ToString() == "TreeVyapar")
					{
						continue;
					}
					// For non-premium users, DigiSath is listed only when an entry named
					// "Accounting" exists as a file beside the executable.
					if (!isPremium && acctPackgType.ToString() == "DigiSath" && !File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "Accounting")))
					{
						continue;
					}
					// The empty branch means non-premium users do not get IPTradeVISTAAcct.
					if (!isPremium && acctPackgType.ToString() == "IPTradeVISTAAcct")
					{
					}
					else if (DealerType != "GSTManual" || (acctPackgType.ToString() != "TreeVyapar" && acctPackgType.ToString() != "RetailAsia"))
					{
						// Reached when the dealer type is not GSTManual, or the package is neither
						// TreeVyapar nor RetailAsia. RetailAsia and GoalProPlus get a "_Pur"
						// display name. The three ItemData lists still receive the plain enum
						// name, so the later Enum.Parse calls work on them.
						if (acctPackgType.ToString() == "RetailAsia")
						{
							int num = databaseCombo.Items.Add("RetailAsia_Pur");
						}
						else if (acctPackgType.ToString() == "GoalProPlus")
						{
							int num = databaseCombo.Items.Add("GoalProPlus_Pur");
						}
						else
						{
							int num = databaseCombo.Items.Add(acctPackgType.ToString());
						}
						int num2 = databaseCombo.ItemData.Add(acctPackgType.ToString());
						int num3 = databaseCombo.ItemData1.Add(acctPackgType.ToString());
						int num4 = databaseCombo.ItemData2.Add(acctPackgType.ToString());
					}
				}
			}
			finally
			{
				IDisposable disposable = enumerator as IDisposable;
				if (disposable != null)
				{
					disposable.Dispose();
				}
			}

			// Removes any "0" entry from each list so the four stay aligned.
			if (databaseCombo.Items.Count > 0)
			{
				databaseCombo.Items.Remove("0");
				databaseCombo.ItemData.Remove("0");
				databaseCombo.ItemData1.Remove("0");
				databaseCombo.ItemData2.Remove("0");
			}
			// For example, if 12 packages were added, indexes 0 to 11 are packages and database
			// entries begin at index 12.
			packageCount = databaseCombo.Items.Count;

			ar = new Frm_LoginConfiguration().LoadData(userId, premiseId);
			// Database entries are appended only when more than four tables came back and table 0
			// has more than one row; the RefIds are then read from table 1. Otherwise only
			// packages are listed.
			if (ar != null && ar.Tables.Count > 4 && ar.Tables[0].Rows.Count > 1)
			{
				foreach (DataRow item3 in ar.Tables[1].Rows)
				{
					databaseCombo.Items.Insert(databaseCombo.Items.Count, Convert.ToString(item3["RefId"]));
					databaseCombo.ItemData.Insert(databaseCombo.ItemData.Count, Convert.ToString(item3["RefId"]));
					databaseCombo.ItemData1.Insert(databaseCombo.ItemData1.Count, Convert.ToString(item3["RefId"]));
					databaseCombo.ItemData2.Insert(databaseCombo.ItemData2.Count, Convert.ToString(item3["RefId"]));
				}
			}
			ar = null;
			DialogResult = DialogResult.OK;
		}

		private bool ValidateSelection()
		{
			if (databaseCombo.SelectedIndex < 0)
			{
				// ถ้าไม่เลือก ให้แจ้งเตือน
				DialogResult result = MessageBox.Show(
					"Company Name is not selected, Select Company Name Then Click Button To Import$$$",
					GlobalVeriable.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Hand);
				bool focused = databaseCombo.Focus();
				return false;
			}
			return true;
		}

		private void saveButton_Click(object sender, EventArgs e)
		{
			// Saving is attempted only once something is selected.
			if (ValidateSelection())
			{
				SaveConfiguration();
				DialogResult result = MessageBox.Show("Do you want to Import", GlobalVeriable.ApplicationName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Hand);
			}
		}

		/// <summary>
		/// Indexes past the package block are database entries and map to NONE. For example, with
		/// 12 package entries, index 11 parses ItemData[11] and index 12 returns NONE. The packageName
		/// argument is not read.
		/// </summary>
		private AcctPackgType GetPackageType(string packageName)
		{
			if (databaseCombo.SelectedIndex > packageCount - 1)
			{
				return AcctPackgType.NONE;
			}
			return (AcctPackgType)Enum.Parse(typeof(AcctPackgType), Convert.ToString(databaseCombo.ItemData[databaseCombo.SelectedIndex]));
		}

		private void SaveConfiguration()
		{
			// Database entries map to NONE; the code below then uses the combo text as the name
			// instead of the enum name.
			AcctPackgType acctPackgType = GetPackageType(databaseCombo.Text);
			string text = ((acctPackgType != AcctPackgType.NONE) ? acctPackgType.ToString() : databaseCombo.Text);
			StringBuilder query = new StringBuilder();

			query.Append("Select CCCode,ifnull(CatCode,'");
			query.Append(string.Concat("if(CCCode = CatCode,'", (int)acctPackgType, "','"));
			// Single quotes in the name are doubled so it can sit inside a SQL string literal.
			query.Append(string.Concat("', if(CCCode <> CatCode and CatCode = G_UNDECLARED,'", text.Replace("'", "''"), "')) as Category,Code,IfNull(Name,' ') as Name,BalanceAmount ,LEDGER_Master_Clmn.DateAdded , LEDGER_Master_Clmn.LEDGER_MASTER_ID from"));
			query.Append(" (");
			try
			{
				// Creates the Settings subfolder if it is missing, so the later Save has a target
				// directory.
				if (!Directory.Exists(settingFolderPath + "\\Settings"))
				{
					DirectoryInfo directoryInfo = Directory.CreateDirectory(settingFolderPath + "\\Settings");
				}
				if (Directory.Exists(settingFolderPath))
				{
					// Any previous settings file is removed before the new one is written.
					if (File.Exists(settingFolderPath + "\\Settings\\" + configFileName))
					{
						File.Delete(settingFolderPath + "\\Settings\\" + configFileName);
					}
					XmlDocument settingsDocument = new XmlDocument();
					XmlElement rootElement = settingsDocument.CreateElement("DatabaseInfo");
					XmlElement databaseElement = settingsDocument.CreateElement("database");
					XmlElement connectionElement = settingsDocument.CreateElement("connectionstring");
					// Stores the displayed text, such as "RetailAsia_Pur" rather than the enum
					// name, because SelectConfiguredDatabase matches it against Items.
					connectionElement.InnerText = databaseCombo.Text;
					databaseElement.AppendChild(connectionElement);
					rootElement.AppendChild(databaseElement);
					settingsDocument.AppendChild(rootElement);
					settingsDocument.Save(settingFolderPath + "\\Settings\\" + configFileName);
					// The dialog closes only after the file is written. A failure shows its
					// message and leaves the form open.
					DialogResult = DialogResult.OK;
					Close();
				}
			}
			catch (Exception ex)
			{
				// Any IO or XML failure is reported, and the form stays open.
				DialogResult result = MessageBox.Show(ex.Message, GlobalVeriable.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Hand);
			}
		}

		private void frm_DataImportConfig_Load(object sender, EventArgs e)
		{
			SelectConfiguredDatabase();
		}

		/// <summary>
		/// Reselects the saved entry when the form opens; a missing file or any exception leaves
		/// the combo unselected.
		/// </summary>
		private void SelectConfiguredDatabase()
		{
			try
			{
				string text = "";
				text = settingFolderPath + "\\Settings\\" + configFileName;
				if (File.Exists(text))
				{
					XmlDocument xmlDocument = new XmlDocument();
					// With a null resolver, external resources referenced by the file are not
					// fetched.
					xmlDocument.XmlResolver = null;
					xmlDocument.LoadXml(File.ReadAllText(text));
					if (xmlDocument != null)
					{
						XmlNodeList xmlNodeList = xmlDocument.SelectNodes("/DatabaseInfo/database");
						if (xmlNodeList.Count >= 1 && xmlNodeList.Item(0).SelectSingleNode("connectionstring") != null)
						{
							// Only the first database node counts. IndexOf gives -1 when the saved
							// text is no longer listed, which clears the selection.
							databaseCombo.SelectedIndex = databaseCombo.Items.IndexOf(xmlNodeList.Item(0).SelectSingleNode("connectionstring").InnerText);
						}
					}
				}
			}
			catch { }
		}

		private void databaseCombo_SelectedIndexChanged(object sender, EventArgs e)
		{
			// Package indexes choose a logo; database entries and an empty selection fall through
			// to the code below.
			if (databaseCombo.SelectedIndex <= packageCount - 1)
			{
				if (databaseCombo.SelectedIndex >= 0)
				{
					AcctPackgType acctPackgType = (AcctPackgType)Enum.Parse(typeof(AcctPackgType), Convert.ToString(databaseCombo.ItemData[databaseCombo.SelectedIndex]));
					if (acctPackgType == AcctPackgType.VisualAccounting)
					{
						logoPictureBox.Image = Properties.Resources.VisualAccounting;
						return;
					}
					if (acctPackgType == AcctPackgType.VisualCA)
					{
						logoPictureBox.Image = Properties.Resources.VisualCA;
						return;
					}
					if (acctPackgType == AcctPackgType.IPEasyBooks)
					{
						logoPictureBox.Image = Properties.Resources.IPEasyBooks;
						return;
					}
					if (acctPackgType == AcctPackgType.IPTradeVISTAAcct)
					{
						logoPictureBox.Image = Properties.Resources.IPTradeVISTAAcct;
						return;
					}
					// ABSCloud and every other package without its own image clear the logo.
					if (acctPackgType == AcctPackgType.ABSCloud)
					{
						logoPictureBox.Image = null;
						return;
					}
					logoPictureBox.Image = null;
					return;
				}
			}
			// Reached for database entries and for index -1, which returns with nothing else set.
			logoPictureBox.Image = null;
			if (databaseCombo.SelectedIndex < 0)
			{
				return;
			}
			// ItemData1 and ItemData2 hold RefId text for database entries, which is read here as
			// an integer id and a database type.
			AccountPkgID = Convert.ToInt32(databaseCombo.ItemData1[databaseCombo.SelectedIndex]);
			AccountPkgType = (AcctPkgDatabaseType)Convert.ToInt32(databaseCombo.ItemData2[databaseCombo.SelectedIndex]);
			AccountPkgName = databaseCombo.Text;
		}

		private void configureButton_Click(object sender, EventArgs e)
		{
			Frm_LoginConfiguration frm_LoginConfiguration = new Frm_LoginConfiguration();
			// Passes the stored ids so the login dialog works on the same assessee, premise and
			// user.
			frm_LoginConfiguration.SetContext(assesseeId, premiseId, userId);
			if (frm_LoginConfiguration.ShowDialog() == DialogResult.OK)
			{
				DataSet dataSet = frm_LoginConfiguration.LoadData(userId, premiseId);
				if (dataSet != null)
				{
					if (dataSet.Tables.Count > 4)
					{
						if (dataSet.Tables[0].Rows.Count > 1)
						{
							// Clears only the database block, leaving packages in place, before
							// the refreshed RefIds are appended.
							ClearDatabaseItems();
							IEnumerator enumerator = default(IEnumerator);
							try
							{
								enumerator = dataSet.Tables[1].Rows.GetEnumerator();
								while (enumerator.MoveNext())
								{
									DataRow dataRow = (DataRow)enumerator.Current;
									databaseCombo.Items.Insert(databaseCombo.Items.Count, Convert.ToString(dataRow["RefId"]));
									databaseCombo.ItemData.Insert(databaseCombo.ItemData.Count, Convert.ToString(dataRow["RefId"]));
									databaseCombo.ItemData1.Insert(databaseCombo.ItemData1.Count, Convert.ToString(dataRow["RefId"]));
									databaseCombo.ItemData2.Insert(databaseCombo.ItemData2.Count, Convert.ToString(dataRow["RefId"]));
								}
							}
							finally
							{
								IDisposable disposable = enumerator as IDisposable;
								if (disposable != null)
								{
									disposable.Dispose();
								}
							}
							// Restores the previous choice by its text; if that entry is gone, the
							// index becomes -1.
							databaseCombo.SelectedIndex = databaseCombo.Items.IndexOf(databaseCombo.Text);
						}
					}
				}
			}
		}

		private void frm_DataImportConfig_KeyDown(object sender, KeyEventArgs e)
		{
			// Ctrl+Shift+Enter toggles the hidden configure button; the form sees the key first
			// because KeyPreview is on.
			if (e.Control)
			{
				if (e.Shift)
				{
					if (e.KeyCode == Keys.Return)
					{
						if (configureButton.Visible)
						{
							configureButton.Visible = false;
						}
						else
						{
							configureButton.Visible = true;
						}
					}
				}
			}
		}

		private void ClearDatabaseItems()
		{
			// Any exception during removal is swallowed, leaving whatever entries remain.
			try
			{
				// Walks backward from the end so each RemoveAt leaves the lower indexes valid. It
				// stops at the package entry count so the package entries survive.
				for (int num = databaseCombo.Items.Count - 1; num >= packageCount; num += -1)
				{
					databaseCombo.Items.RemoveAt(num);
					databaseCombo.ItemData.RemoveAt(num);
					databaseCombo.ItemData1.RemoveAt(num);
					databaseCombo.ItemData2.RemoveAt(num);
				}
			}
			catch { }
		}

		/// <summary>
		/// Releases designer-created components before the base form cleanup.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Builds the layout. The configure button starts hidden, and the form handles key presses
		/// before its child controls do.
		/// </summary>
		private void InitializeComponent()
		{
			NewCBToolTip newCBToolTip = new NewCBToolTip();
			titleLabel = new Label();
			bottomPanel = new Panel();
			noteLabel = new Label();
			openFileDialog = new OpenFileDialog();
			configureButton = new Button();
			logoPictureBox = new PictureBox();
			saveButton = new Button();
			databaseCombo = new WebCombo();
			bottomPanel.SuspendLayout();
			((ISupportInitialize)logoPictureBox).BeginInit();
			SuspendLayout();
			titleLabel.Dock = DockStyle.Top;
			titleLabel.Font = new Font("Segoe UI", 18f, FontStyle.Bold);
			titleLabel.ForeColor = Color.Black;
			titleLabel.Location = new Point(0, 0);
			titleLabel.Name = "lblTittle";
			titleLabel.Padding = new Padding(3, 4, 3, 0);
			titleLabel.Size = new Size(585, 50);
			titleLabel.TabIndex = 0;
			titleLabel.Text = "Data Import Configuration";
			titleLabel.TextAlign = ContentAlignment.MiddleCenter;
			bottomPanel.Controls.Add(databaseCombo);
			bottomPanel.Controls.Add(noteLabel);
			bottomPanel.Dock = DockStyle.Bottom;
			bottomPanel.Location = new Point(0, 88);
			bottomPanel.Name = "panel4";
			bottomPanel.Size = new Size(600, 50);
			bottomPanel.TabIndex = 2;
			noteLabel.AutoSize = false;
			noteLabel.BackColor = Color.Transparent;
			noteLabel.Font = new Font("Segoe UI", 14.25f, FontStyle.Regular, GraphicsUnit.Point, 0);
			noteLabel.ForeColor = Color.Black;
			noteLabel.Location = new Point(383, 0);
			noteLabel.Name = "labelX1";
			noteLabel.Size = new Size(97, 34);
			noteLabel.TabIndex = 1;
			noteLabel.Text = "Import Data";
			openFileDialog.FileName = "test.xml";
			configureButton.BackColor = Color.Transparent;
			configureButton.Font = new Font("Segoe UI", 14.25f, FontStyle.Regular, GraphicsUnit.Point, 0);
			configureButton.Image = Properties.Resources.import;
			configureButton.ImageAlign = ContentAlignment.MiddleCenter;
			configureButton.Location = new Point(489, 8);
			configureButton.Name = "btn_Import";
			configureButton.Size = new Size(99, 33);
			configureButton.TabIndex = 0;
			configureButton.Text = "Import";
			configureButton.TextAlign = ContentAlignment.TopCenter;
			configureButton.UseVisualStyleBackColor = false;
			configureButton.Visible = false;
			configureButton.Click += configureButton_Click;
			logoPictureBox.BackgroundImageLayout = ImageLayout.Zoom;
			logoPictureBox.Location = new Point(20, 34);
			logoPictureBox.Name = "pictureBox1";
			logoPictureBox.Size = new Size(64, 79);
			logoPictureBox.SizeMode = PictureBoxSizeMode.StretchImage;
			logoPictureBox.TabIndex = 2;
			logoPictureBox.TabStop = false;
			saveButton.BackColor = Color.Transparent;
			saveButton.Font = new Font("Segoe UI", 14.25f, FontStyle.Regular, GraphicsUnit.Point, 0);
			saveButton.Image = Properties.Resources.download;
			saveButton.ImageAlign = ContentAlignment.MiddleCenter;
			saveButton.Location = new Point(2, 0);
			saveButton.Name = "btnbtn";
			saveButton.Size = new Size(24, 27);
			saveButton.TabIndex = 3;
			saveButton.Text = " ";
			saveButton.UseVisualStyleBackColor = false;
			saveButton.Click += saveButton_Click;
			databaseCombo.AutoFormat = WebCombo.AUTOFORMAT_SETTINGS.DROPDOWN_WIDTH;
			databaseCombo.BackColor = Color.White;
			newCBToolTip.AutoPopDelay = 0;
			newCBToolTip.Enabled = true;
			newCBToolTip.InitialDelay = 0;
			newCBToolTip.ReshowDelay = 100;
			newCBToolTip.IconType = NewCBToolTip.ttIconType.IconNone;
			newCBToolTip.ShowAlways = false;
			newCBToolTip.Style = NewCBToolTip.ttStyleEnum.Simple;
			newCBToolTip.Title = null;
			newCBToolTip.Text = null;
			newCBToolTip.Font = null;
			newCBToolTip.MaxWidth = 0;
			databaseCombo.CBToolTip = newCBToolTip;
			databaseCombo.DropDownStyle = ComboBoxStyle.DropDown;
			databaseCombo.FlatBorderColor = Color.Gray;
			databaseCombo.FlatButtonColor = Color.Black;
			databaseCombo.Font = new Font("Segoe UI", 14.25f, FontStyle.Regular, GraphicsUnit.Point, 0);
			databaseCombo.ForeColor = Color.Black;
			databaseCombo.IntegralHeight = false;
			databaseCombo.ListBackColor = Color.White;
			databaseCombo.ListForeColor = Color.Black;
			databaseCombo.Location = new Point(42, 8);
			databaseCombo.Name = "cmbdbSelect";
			databaseCombo.Size = new Size(337, 29);
			databaseCombo.TabIndex = 1;
			databaseCombo.SelectedIndexChanged += databaseCombo_SelectedIndexChanged;
			AutoScaleDimensions = new SizeF(7f, 16f);
			AutoScaleMode = AutoScaleMode.Font;
			BackColor = Color.White;
			ClientSize = new Size(586, 177);
			Controls.Add(configureButton);
			Controls.Add(logoPictureBox);
			Controls.Add(saveButton);
			Controls.Add(bottomPanel);
			Controls.Add(titleLabel);
			FormBorderStyle = FormBorderStyle.FixedSingle;
			KeyPreview = true;
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "frm_DataImportConfig";
			ShowIcon = false;
			ShowInTaskbar = false;
			StartPosition = FormStartPosition.CenterParent;
			Text = "Data Import Configuration";
			Load += frm_DataImportConfig_Load;
			KeyDown += frm_DataImportConfig_KeyDown;
			bottomPanel.ResumeLayout(false);
			bottomPanel.PerformLayout();
			((ISupportInitialize)logoPictureBox).EndInit();
			ResumeLayout(false);
		}
	}
}
