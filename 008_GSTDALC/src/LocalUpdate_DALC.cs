/*
 * Serves the update side of the application from files under the update directory. It reads the
 * major and minor version from an AutoUpdate.xml file into a decimal, hands out the config file
 * and patch zips as byte arrays, writes received zips into a freshly emptied Temp folder, and
 * shuts associated processes down before starting the update agent. The two version getters share
 * the XmlVersion field, which LoadSetting fills and ToVersionNumber converts. Most methods catch
 * their errors and report status through the caller's WebtelException object, so callers read a
 * null, false or 0 result together with that status. CreateTempFolder makes the Temp folder that
 * Set_ZipFile writes into.
 */
using System;
using System.Linq;
using System.IO;
using System.Xml;
using System.Globalization;
using System.Diagnostics;
using WebtelException;
using GST.GSTRole;
using GST;
using GST.Exception;
using GST.Resources;
using Support;

namespace GSTDALC
{
    [Serializable]
    public partial class LocalUpdate_DALC : BaseDALC
    {
        /// <summary>
        /// These paths are joined by plain concatenation with no separator added, so each depends
        /// on how the GetUpdateDirectory result ends, and file names appended later are joined the
        /// same way.
        /// </summary>
        string TempUpdatepath = string.Concat(AppDataPaths.GetUpdateDirectory(), "Temp");//Server Temp File
        string LocalUpdatepath = string.Concat(AppDataPaths.GetUpdateDirectory(), "LocalUpdate");//Server Patch File
        /// <summary>
        /// Joined with XmlFileName, the last path segment becomes configAutoUpdate.xml, since no
        /// separator sits between the two parts.
        /// </summary>
        string Configpath = string.Concat(AppDataPaths.GetUpdateDirectory(), "config");
        string XmlFileName = "AutoUpdate.xml";//Configuration Info for Update
        /// <summary>
        /// Holds the text LoadSetting last produced, such as 3-1. Each getter clears it first, so a
        /// failed read yields 0 rather than a value left from an earlier call.
        /// </summary>
        string XmlVersion = "";
        public LocalUpdate_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }
        
        /// <summary>
        /// Load Setting and Version Details
        /// </summary>
        /// <param name="FileName"></param>
        /// <returns></returns>
        private bool LoadSetting(string FileName)
        {
            // Cleared before the existence check so that a missing file or a parse failure leaves
            // it empty.
            XmlVersion = "";
            bool IFlag = false;

            if (File.Exists(FileName))
            {
                XmlDocument Doc = new XmlDocument();
                Doc.Load(FileName);
                // If either node is missing, indexing the empty node list gives null and InnerText
                // throws, and non-numeric text makes Convert.ToInt32 throw. Either exception
                // escapes to the calling getter's catch with XmlVersion still empty.
                int Major = Convert.ToInt32(Doc.SelectNodes("Version/MajorVersion")[0].InnerText);
                int Minor = Convert.ToInt32(Doc.SelectNodes("Version/MinorVersion")[0].InnerText);
                // Example: MajorVersion 3 and MinorVersion 1 give 3-1, which ToVersionNumber turns
                // into 3.1.
                XmlVersion = Major.ToString() + "-" + Minor.ToString();
                IFlag = true;
            }

            return IFlag;
        }

        /// <summary>
        /// Get web server version from Configuration xml with the version id of server applications
        /// </summary>
        /// <returns></returns>
        public decimal Get_ServerVersion(ref WebtelException.WebtelException webexception)
        {
            XmlVersion = "";
            try
            {
                // A false result means the file does not exist, so the status becomes an error and
                // the method returns 0.
                if (LoadSetting(string.Concat(Configpath, XmlFileName)))
                {

                    ActivityLogger.SetStatus(webexception, ErrorUtility.SUCCESS_MESSAGE);

                }
                else
                {
                    ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                    ErrorLogger.Log(webexception, "Auto Update Configuration File does not Exist.");
                }
            }
            catch (Exception ex)
            {
                ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
            }
            // Returns 0 for a missing file or any failure, because XmlVersion is still empty in
            // those cases.
            return ToVersionNumber(XmlVersion);
        }

        /// <summary>
        /// Used during Upldating the Application with the lastrelease
        /// </summary>
        /// <returns></returns>
        public decimal Get_ServerLocalUpdateVersion(ref WebtelException.WebtelException webexception)
        {
            XmlVersion = "";
            try
            {
                // Same flow as Get_ServerVersion, but it reads the version file whose path ends in
                // LocalUpdateAutoUpdate.xml, next to the patch zips.
                if (LoadSetting(string.Concat(LocalUpdatepath, XmlFileName)))
                {

                    ActivityLogger.SetStatus(webexception, ErrorUtility.SUCCESS_MESSAGE);

                }
                else
                {
                    ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                    ErrorLogger.Log(webexception, "Auto Update Configuration File does not Exist.");
                }
            }
            catch (Exception ex)
            {
                ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
            }
            return ToVersionNumber(XmlVersion);
        }

        /// <summary>
        /// Turns "major-minor" text into a decimal such as 3.1. Empty or unreadable text gives 0.
        /// </summary>
        private static decimal ToVersionNumber(string version)
        {
            decimal value;
            // Example: 3-1 becomes 3.1 and parses to 3.1. InvariantCulture keeps the dot as the
            // decimal point whatever the machine culture, and on failure TryParse leaves value at
            // 0.
            decimal.TryParse((version ?? "").Replace("-", "."), NumberStyles.Number, CultureInfo.InvariantCulture, out value);
            return value;
        }
        /// <summary>
        /// Get the Actual Configuration xml file
        /// </summary>
        /// <returns></returns>
        public byte[] Get_ConfigXML(ref WebtelException.WebtelException webexception)
        {
            // Stays null when the file is missing or reading fails, so a null result tells the
            // caller nothing was read.
            byte[] bt = null;
            try
            {
                if (File.Exists(string.Concat(Configpath, XmlFileName)))
                {

                    System.IO.BinaryReader br = new System.IO.BinaryReader(File.Open(string.Concat(Configpath, XmlFileName), System.IO.FileMode.Open, System.IO.FileAccess.Read));
                    br.BaseStream.Position = 0;
                    // Reads the whole file in one call. The length is converted to int, so a file
                    // longer than int.MaxValue bytes throws here and lands in the catch with bt
                    // still null.
                    bt = br.ReadBytes(Convert.ToInt32(br.BaseStream.Length));
                    br.Close();
                    // Connection pools are cleared and UpdatePause.Sleep() is called after
                    // every successful read.
                    ConnectionPoolCleaner.ClearAllPools();
                    UpdatePause.Sleep();

                    ActivityLogger.SetStatus(webexception, ErrorUtility.SUCCESS_MESSAGE);

                }
                else
                {
                    ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                    ErrorLogger.Log(webexception, "Auto Update Configuration File does not Exist.");
                }
            }
            catch (Exception ex)
            {
                ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
            }
            return bt;
        }

        /// <summary>
        /// Get All zip files
        /// </summary>
        /// <returns></returns>
        public byte[] Get_ZipFile(string FileName, ref WebtelException.WebtelException webexception)
        {
            byte[] bt = null;
            try
            {
                // Throws UnauthorizedAccessException for a name that resolves outside the allowed
                // area; the catch logs it and null is returned.
                string zipPath = ResolveUnder(LocalUpdatepath, FileName);
                // There is no else branch, so a missing zip returns null with the status left as
                // the caller passed it.
                if (File.Exists(zipPath))
                {

                    System.IO.BinaryReader br = new System.IO.BinaryReader(File.Open(zipPath, System.IO.FileMode.Open, System.IO.FileAccess.Read));
                    br.BaseStream.Position = 0;
                    bt = br.ReadBytes(Convert.ToInt32(br.BaseStream.Length));
                    br.Close();
                    ConnectionPoolCleaner.ClearAllPools();
                    UpdatePause.Sleep();

                    ActivityLogger.SetStatus(webexception, ErrorUtility.SUCCESS_MESSAGE);

                }
            }
            catch (Exception ex)
            {
                ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
            }
            return bt;
        }

        /// <summary>
        /// Write Zip file in the Temp Folder
        /// </summary>
        /// <returns></returns>
        public bool Set_ZipFile(byte[] binFile, string FileName, ref WebtelException.WebtelException webexception)
        {
            bool IFlag = false;
            try
            {
                // A null array returns false and sets no status.
                if (binFile != null)
                {

                    // The Temp folder must already exist, which CreateTempFolder ensures;
                    // otherwise File.Open throws and the catch returns false.
                    string zipPath = ResolveUnder(TempUpdatepath, FileName);
                    // FileMode.Create overwrites any existing file of the same name.
                    System.IO.BinaryWriter br = new System.IO.BinaryWriter(File.Open(zipPath, System.IO.FileMode.Create, System.IO.FileAccess.Write));
                    br.Write(binFile);
                    br.Close();
                    // Resets attributes such as read-only on the file just written.
                    File.SetAttributes(zipPath, System.IO.FileAttributes.Normal);
                    ActivityLogger.SetStatus(webexception, ErrorUtility.SUCCESS_MESSAGE);
                    IFlag = true;
                }

            }
            catch (Exception ex)
            {
                ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
            }
            return IFlag;
        }

        /// <summary>
        /// Resolves fileName against basePath and returns the full path, or throws
        /// UnauthorizedAccessException. Two results are accepted: a path inside the basePath
        /// folder, and a file in the parent of basePath whose name starts with the last segment of
        /// basePath, which is what concatenation without a separator produces. Example with
        /// basePath C:\U\LocalUpdate: a.zip gives C:\U\LocalUpdatea.zip, accepted as beside; \a.zip
        /// gives C:\U\LocalUpdate\a.zip, accepted as inside; a name resolving to C:\U\b.zip fails
        /// both and throws.
        /// </summary>
        private static string ResolveUnder(string basePath, string fileName)
        {
            string full = Path.GetFullPath(string.Concat(basePath, fileName));
            // Trailing separators are trimmed so that root plus a separator below forms exactly
            // one separator. All comparisons here ignore case.
            string root = Path.GetFullPath(basePath).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
            // Requiring the separator after root keeps a sibling folder such as
            // C:\U\LocalUpdate2\x from counting as inside.
            bool insideFolder = full.StartsWith(root + Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase);
            bool besideFolder = string.Equals(Path.GetDirectoryName(full), Path.GetDirectoryName(root), StringComparison.OrdinalIgnoreCase)
                && Path.GetFileName(full).StartsWith(Path.GetFileName(root), StringComparison.OrdinalIgnoreCase);
            if (!insideFolder && !besideFolder)
            {
                throw new UnauthorizedAccessException("File name resolves outside the update folder.");
            }
            return full;
        }

        /// <summary>
        /// Recreate the Temp folder
        /// </summary>
        /// <returns></returns>
        public bool CreateTempFolder(ref WebtelException.WebtelException webexception)
        {
            try
            {
                // The recursive delete removes zips left from an earlier run before the folder is
                // recreated empty.
                if (Directory.Exists(TempUpdatepath))
                {

                    Directory.Delete(TempUpdatepath, true);

                }
                if (!Directory.Exists(TempUpdatepath))
                {

                    Directory.CreateDirectory(TempUpdatepath);
                }
            }
            catch (Exception ex)
            {
                ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
            }
            // CreateDirectory does nothing if the folder exists, so this second attempt only
            // matters when the first block failed during or after the delete.
            try
            {
                System.IO.DirectoryInfo di = Directory.CreateDirectory(TempUpdatepath);
            }
            catch (Exception ex)
            {
                ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
            }

            // Returns true in every case. Failures show only in webexception, and no success
            // status is ever set here.
            return true;
        }

        /// <summary>
        /// Close the server for local update process, and start the update agent
        /// </summary>
        /// <returns></returns>
        public bool CloseServerandUpdate(ref WebtelException.WebtelException webexception)
        {
            bool IFlag = false;
            try
            {
                try
                {
                    // Empties Update.txt only if it already exists. A failure here is logged and
                    // the method carries on.
                    if (File.Exists(string.Concat(AppDataPaths.GetUpdateDirectory(), "Update.txt")))
                    {

                        File.WriteAllText(string.Concat(AppDataPaths.GetUpdateDirectory(), "Update.txt"), "");

                    }
                }
                catch (Exception ex)
                {
                    ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                    ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
                }

                bool IAutoServer = false;

                if (File.Exists(string.Concat(AppDataPaths.GetUpdateDirectory(), "AzpAgent.Version")))
                {

                    if (File.ReadAllText(string.Concat(AppDataPaths.GetUpdateDirectory(), "AzpAgent.Version")).Contains("0.0.0.2"))
                    {
                        IAutoServer = true;
                    }

                }

                if (IAutoServer == false)
                {
                    //close associated
                    CloseWinServiceForUpdate();
                    // Starts GSTAZPAgent.exe from the update directory with the argument -Object
                    // Process.Close and does not wait for it to finish.
                    Process prsCloseServer = Process.Start(string.Concat(AppDataPaths.GetUpdateDirectory(), "GSTAZPAgent.exe"), "-Object Process.Close");
                    ActivityLogger.SetStatus(webexception, ErrorUtility.SUCCESS_MESSAGE);

                    // A second pass after CloseWinServiceForUpdate that kills any
                    // Assessment.APP.AssociatedServices processes still running once the agent has
                    // been started.
                    ResetServices();
                    IFlag = true;
                }
            }
            catch (Exception ex)
            {
                ActivityLogger.SetStatus(webexception, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                ErrorLogger.Log(webexception, ExceptionFormatter.Format(ex));
            }
            return IFlag;
        }
        
        #region Service reset associated code

        /// <summary>
        /// Kills every running process named Assessment.APP.AssociatedServices that has not exited.
        /// Any exception, for example from a process that ends between the check and Kill, is
        /// swallowed, so callers get no report.
        /// </summary>
        private void ResetServices()
        {
            try
            {

                System.Diagnostics.Process[] prsAssociatedProcs = Process.GetProcessesByName("Assessment.APP.AssociatedServices");

                foreach (Process portAssociatedProc in prsAssociatedProcs)
                {

                    bool IHasExited = portAssociatedProc.HasExited;

                    if (!portAssociatedProc.HasExited)
                    {

                        portAssociatedProc.Kill();


                    }
                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Same kill loop as ResetServices, entered only when IOpenAssociatedApps finds at least
        /// one such process. Exceptions are swallowed here too.
        /// </summary>
        private void CloseWinServiceForUpdate()
        {
            try
            {
                if (IOpenAssociatedApps())
                {
                    System.Diagnostics.Process[] prsAssociatedProcs = Process.GetProcessesByName("Assessment.APP.AssociatedServices");

                    foreach (Process portAssociatedProc in prsAssociatedProcs)
                    {
                        bool IHasExited = portAssociatedProc.HasExited;

                        if (portAssociatedProc.HasExited == false)
                        {

                            portAssociatedProc.Kill();


                        }
                    }
                }
            }
            catch (Exception)
            {


            }
        }
        /// <summary>
        /// True when at least one process named Assessment.APP.AssociatedServices is running.
        /// </summary>
        private bool IOpenAssociatedApps()
        {
            bool IOpenAssociatedApp = false;

            IOpenAssociatedApp = false;

            if (Process.GetProcessesByName("Assessment.APP.AssociatedServices").Length > 0)
            {
                return true;
            }

            return IOpenAssociatedApp;

        }
        #endregion

        /// <summary>
        /// This Method Check the Local Sever local update icon
        /// </summary>
        /// <returns></returns>
        public bool CheckLocalUpdateDisabled(ref WebtelException.WebtelException webexception)
        {
            // True only when AzpAgent.Version exists and contains 0.0.0.2. Nothing is caught here,
            // so a read error goes to the caller, and webexception is never touched.
            bool IInactive = false;

            if (File.Exists(string.Concat(AppDataPaths.GetUpdateDirectory(), "AzpAgent.Version")))
            {

                if (File.ReadAllText(string.Concat(AppDataPaths.GetUpdateDirectory(), "AzpAgent.Version")).Contains("0.0.0.2"))
                {
                    IInactive = true;
                }

            }

            return IInactive;
        }
    }
}
