/*
 * Shows a dialog for the Tally server name, port and TDL folder, and stores them as one line of
 * attributes in a settings file. SendOption gives the file's folder and name and the default
 * server and port, and the Load handler reads the file back into the boxes. Submit checks the
 * three boxes, then rewrites the file and closes the dialog when that works. It then offers to end
 * running Tally processes, and it starts Tally.exe from the application folder if that file is
 * there. Last, it appends the application folder path to TallyServer.Dat under the entered TDL
 * path.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using WebControl;
using System.IO;
using System.Diagnostics;
using System.Xml;

namespace TBUtility
{
    public partial class frm_TallyConfiguration : Form
    {
        /// <summary>
        /// Folder and file name set by SendOption; the saved settings go to settingFolderPath + "\"
        /// + configFilePath and are read back from there on Load, so SendOption must run before the
        /// form is shown.
        /// </summary>
        private string settingFolderPath = string.Empty;
        private string configFilePath = string.Empty;
        /// <summary>
        /// Fallback values used by readConfigMethod when no settings were saved or a value is
        /// missing from them.
        /// </summary>
        private string DefaultPortNum = string.Empty; 
        private string DefaultTallyServer = string.Empty;

        /// <summary>
        /// Both the Cancel path and the save path set this to false.
        /// </summary>
        public bool IsSelectionCancel = false;

        public frm_TallyConfiguration()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Must run before the form is shown, because Load reads the file from these values. Port
        /// "9000" and server "localhost" are used only when the file is absent or lacks a value.
        /// </summary>
        public void SendOption(string SettingFolderpath, string configPath, string Port = "9000", string ServerName = "localhost")
        {
            settingFolderPath = SettingFolderpath;
            configFilePath = configPath;
            DefaultPortNum = Port;
            DefaultTallyServer = ServerName;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Answering No leaves the form open. Yes closes it without setting DialogResult, so a
            // modal ShowDialog returns Cancel.
            if (MessageBox.Show("Click Yes to Cancel Selection or No to continue", "BrasaTia License", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
            {
                this.IsSelectionCancel = false;
                this.Close();
            }
        }

        /// <summary>
        /// Checks the server, the port and the TDL path in that order. The first blank box shows an
        /// error, is reset and makes the method return false, so later boxes are not checked.
        /// </summary>
        private bool IsValidate()
        {
            bool IsValidate = false;

            string TallyServer = txtTallyServer.GetText().Trim();
            if (Convert.ToInt16(TallyServer.Length) <= 0)
            {
                System.Windows.Forms.DialogResult result = MessageBox.Show("Tally Server is blank. Enter Valid Installed Path.", "BrasaTia License", MessageBoxButtons.OK, MessageBoxIcon.Error);
                txtTallyServer.TextReset();
                return IsValidate;
            }

            string portNo = txtPortNumber.GetText().Trim();
            if (Convert.ToInt16(portNo.Length) <= 0)
            {
                System.Windows.Forms.DialogResult result = MessageBox.Show("Port No. is blank, enter valid value", "BrasaTia License", MessageBoxButtons.OK, MessageBoxIcon.Error);
                txtPortNumber.TextReset();
                return IsValidate;
            }

            string TDLPath = txtTDLPath.GetText().Trim();
            if (Convert.ToInt16(TDLPath.Length) <= 0)
            {
                System.Windows.Forms.DialogResult result = MessageBox.Show("TDL path is blank. Enter Valid Installed Path.", "BrasaTia License", MessageBoxButtons.OK, MessageBoxIcon.Error);
                txtTDLPath.TextReset();
                return IsValidate;
            }

            // ".TDL" is appended to the entered text. So "C:\Tally\eGST" passes when
            // "C:\Tally\eGST.TDL" exists. Anything else asks the user, and Yes still accepts it.
            if (File.Exists(TDLPath + ".TDL") == false)
            {
                if (MessageBox.Show("TDL Path does not end with .TDL extension!! Are you sure to continue!", "BrasaTia License", MessageBoxButtons.YesNo, MessageBoxIcon.Error) == DialogResult.Yes)
                {
                    IsValidate = true;
                }
                else
                {
                    txtTDLPath.TextReset();
                    return false;
                }
            }
            else
            {
                IsValidate = true;
            }

            return IsValidate;
        }

        private void btnSubmit_Click(object sender, EventArgs e)
        {
            if (IsValidate())
            {
                DeleteAndSaveConfifuration();

                // Finds processes named "Tally". If none run, Tally.exe is just started. If some
                // do, they are ended and Tally is restarted only when the user agrees.
                System.Diagnostics.Process[] myApplication = Process.GetProcessesByName("Tally");

                if (myApplication.Length > 0)
                {
                    if (MessageBox.Show("Tally.Exe is currently opened. Close application to apply recent changes  " + System.Environment.NewLine + " Do you want to Close Tally now ?", "eGST", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                    {
                        foreach (Process p in myApplication)
                        {
                            try
                            {
                                // If one process cannot be ended, its error is shown and the loop
                                // goes on with the next one.
                                p.Kill();
                            }
                            catch (Exception ex)
                            {
                                DialogResult result = MessageBox.Show(ex.Message);
                            }
                        }
                        if (File.Exists(Application.StartupPath + "\\Tally.exe"))
                        {
                            Process tallyProcess = Process.Start(Application.StartupPath + "\\Tally.exe");
                        }

                    }
                }
                else
                {
                    if (File.Exists(Application.StartupPath + "\\Tally.exe"))
                    {
                        Process tallyProcess = Process.Start(Application.StartupPath + "\\Tally.exe");
                    }
                }

                bool Isfiledeleted = EnumoDirectoryInfo.DeleteFile(Application.StartupPath, Convert.ToString(txtTDLPath.GetText()));

                try
                {
                    // The true argument opens the file in append mode, so each write adds one more
                    // line holding the startup folder with a trailing backslash.
                    StreamWriter OSW = new StreamWriter(txtTDLPath.GetText() + "//TallyServer.Dat", true);
                    OSW.WriteLine(Application.StartupPath + "\\");
                    OSW.Flush();
                    OSW.Close();
                }
                catch (System.Exception ex)
                {
                    DialogResult result = MessageBox.Show(ex.Message);
                }

                MessageBox.Show("Settings Updated Successfully. ", "BrasaTia License", MessageBoxButtons.OK);
            }
        }

        /// <summary>
        /// Builds one line, for example "Software.Tally.Ledger_Objects.SettingsServer.&lt;ATTRIB
        /// TALLYSERVER="localhost" /&gt;&lt;ATTRIB PORT="9000" /&gt;&lt;ATTRIB
        /// TDLFILEPATH="C:\Tally\" /&gt;" followed by CRLF. Every Append returns the same builder,
        /// so all the str variables point to TILLTemplate.
        /// </summary>
        private void DeleteAndSaveConfifuration()
        {
            StringBuilder TILLTemplate = new StringBuilder();

            StringBuilder strMethod = TILLTemplate.Append("Software.Tally.Ledger_Objects.SettingsServer.");
            StringBuilder strTallyServer = TILLTemplate.Append("<ATTRIB TALLYSERVER=\"" + txtTallyServer.GetText() + "\" />");
            StringBuilder strPort = TILLTemplate.Append("<ATTRIB PORT=\"" + txtPortNumber.GetText() + "\" />");
            StringBuilder strTdlPath = TILLTemplate.Append("<ATTRIB TDLFILEPATH=\"" + txtTDLPath.GetText() + "\" />");
            StringBuilder strFmtMethodEnd = TILLTemplate.Append("\r\n");

            try
            {
                // If creating the folder fails, the catch shows the message, the form stays open,
                // and the TallyServer.Dat write below still runs.
                if (!Directory.Exists(settingFolderPath))
                {
                    // Try to create the directory.
                    DirectoryInfo di = Directory.CreateDirectory(settingFolderPath);
                }

                if (Directory.Exists(settingFolderPath))
                {
                    // The file is replaced as a whole, so only the latest settings line stays in
                    // it.
                    if (File.Exists(settingFolderPath + "\\" + configFilePath))
                    {
                        File.Delete(settingFolderPath + "\\" + configFilePath);
                    }
                    File.WriteAllText(settingFolderPath + "\\" + configFilePath, TILLTemplate.ToString());
                    IsSelectionCancel = EnumoDirectoryInfo.DeleteFile(Application.StartupPath, txtTDLPath.GetText());
                    IsSelectionCancel = false;
                    // Closes the dialog only when the folder exists and the write succeeded. On
                    // failure the form stays open and shows the exception's message.
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
            }
            catch (Exception ex)
            {
                DialogResult result = MessageBox.Show(ex.Message);
            }

            // Runs whether or not the save above worked, and any error here is ignored without a
            // message.
            try
            {
                StreamWriter OSW = new StreamWriter(txtTDLPath.GetText() + "//TallyServer.Dat", true);
                OSW.WriteLine(Application.StartupPath + "\\");
                OSW.Flush();
                OSW.Close();
            }
            catch (System.Exception)
            {
            }
        }


        /// <summary>
        /// Reads back the settings that DeleteAndSaveConfifuration saved: the TALLYSERVER, PORT and
        /// TDLFILEPATH attributes of the saved line, read inside a root element. Each value is
        /// looked up separately; a missing one makes InnerText throw on null, and the catch puts
        /// in the default instead.
        /// </summary>
        private void readConfigMethod()
        {
            if (File.Exists(settingFolderPath + "\\" + configFilePath))
            {
                XmlDocument doc = new XmlDocument();
                // Wrapping the saved line in SETTINGS gives the loose prefix text and the ATTRIB
                // elements one root. The "//@NAME" queries then find each attribute at any depth.
                // LoadXml is outside the try blocks, so malformed content throws out of the Load
                // handler.
                doc.LoadXml("<SETTINGS>" + File.ReadAllText(settingFolderPath + "\\" + configFilePath) + "</SETTINGS>");
                try
                {
                    txtTallyServer.Text = doc.SelectSingleNode("//@TALLYSERVER").InnerText;
                }
                catch (System.Exception)
                {
                    txtTallyServer.Text = DefaultTallyServer;
                }
                try
                {
                    txtPortNumber.Text = doc.SelectSingleNode("//@PORT").InnerText;
                }
                catch (System.Exception)
                {
                    txtPortNumber.Text = DefaultPortNum;
                }
                try
                {
                    txtTDLPath.Text = doc.SelectSingleNode("//@TDLFILEPATH").InnerText;
                }
                catch (System.Exception)
                {
                    txtTallyServer.Text = DefaultTallyServer;
                }
            }
            else
            {
                // With no saved file, only the server and port get defaults, and the TDL path box
                // keeps its designer value.
                txtTallyServer.Text = DefaultTallyServer;
                txtPortNumber.Text = DefaultPortNum;
            }
        }

        private void frm_TallyConfiguration_Load(object sender, System.EventArgs e)
        {
            readConfigMethod();
        }

        /// <summary>
        /// Fills the TDL box with the chosen file's folder. s ends as the last safe name, which is
        /// the file name without its folder. Each full path containing s loses its last s.Length
        /// characters, so "C:\Tally\eGST.tdl" with safe name "eGST.tdl" gives "C:\Tally\".
        /// </summary>
        private void cmdBrowse_Click(object sender, EventArgs e)
        {
            string FileName = string.Empty;
            string s = string.Empty;
            OpenFile.Title = "Select TDL File";
            OpenFile.FileName = "*.tdl";
            if (OpenFile.ShowDialog() == DialogResult.OK)
            {
                string[] FileNames = OpenFile.SafeFileNames;
                foreach (string Filespath in FileNames)
                {
                    s = Filespath.ToString();
                }

                foreach (string file in OpenFile.FileNames)
                {
                    FileName = file.ToString();
                    if (FileName.Contains(s) == true)
                    {
                        txtTDLPath.Text = FileName.Substring(0, FileName.Length - s.Length);
                    }
                }
            }
        }
    }
}
