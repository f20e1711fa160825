/*
 * Keeps the client's update packages in step with a remote server in both directions, using
 * DLL.xml files whose XV elements hold one version number per package. For download, the ServerDll
 * folder is recreated and the server's DLL.xml is saved there. Any package whose server number is
 * higher than in the installed Webtelbin copy is then fetched as a zip and written beside it. For
 * upload, every zip present in LocalUpdate is sent to the server, followed by that folder's
 * DLL.xml. Remote calls go through the inherited remoteClient in a retry loop, and the webex field
 * carries the status of the latest step between methods.
 */
using System;
using System.Collections;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using GSTUtility;

namespace GSTBLL
{
    public partial class LocalUpdate_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Status shared by every method here: each step writes SUCCESS_MESSAGE, or "Failed" plus a
        /// description, and callers read it after a call. The remote wrappers replace the instance
        /// on each attempt, so it only reflects the most recent step.
        /// </summary>
        public BrasatiaException.BrasatiaException webex = new BrasatiaException.BrasatiaException();
        /// <summary>
        /// Choice from the last connection-failure prompt; the remote wrappers loop while it is
        /// Retry. Being a field, its value survives from one call to the next.
        /// </summary>
        DialogResult dialogresult;
        Hashtable DirectoryCheckList;
        /// <summary>
        /// The paths are fixed from the working directory when the object is built, so a later
        /// change of working directory does not move them. ServerDll receives downloads,
        /// LocalUpdate holds files to upload, and Webtelbin holds the installed config.
        /// </summary>
        string SDirectoryPath = Environment.CurrentDirectory + "\\ServerDll\\";
        string UDirectoryPath = Environment.CurrentDirectory + "\\LocalUpdate\\";
        string LDirectoryPath = Environment.CurrentDirectory + "\\Webtelbin\\";
        string XmlFileName = "DLL.xml";

        public LocalUpdate_BLL()
        {
            // Each key is an XPath into DLL.xml whose text is that package's version number, and
            // each value is the base name of its zip, so XV/CSS pairs with CSS.zip. A Hashtable
            // does not keep insertion order, so the loops below visit packages in hash order
            // rather than in the order added.
            DirectoryCheckList = new Hashtable();

            DirectoryCheckList.Add("XV/IMPORTPRICE", "IMPORTPRICE");
            DirectoryCheckList.Add("XV/LOCALUPDATE", "LOCALUPDATE");
            DirectoryCheckList.Add("XV/UPLOADPDF", "UPLOADPDF");
            DirectoryCheckList.Add("XV/UPLOADEXCEL", "UPLOADEXCEL");
            DirectoryCheckList.Add("XV/CACHE_BAK", "CACHE_BAK");
            DirectoryCheckList.Add("XV/00", "00");
            DirectoryCheckList.Add("XV/CSS", "CSS");
            DirectoryCheckList.Add("XV/01", "01");
            DirectoryCheckList.Add("XV/GSCript", "GSCript");
            DirectoryCheckList.Add("XV/js", "js");
        }

        /// <summary>
        /// Joins the integers in XV/BuildDate and XV/Build with a dot and parses the result, so
        /// BuildDate 2019 and Build 7 give "2019.7", returned as 2019.7. If the file is absent, the
        /// result is 0 and webex is left as it was. A load or parse error also gives 0, with the
        /// failure recorded in webex.
        /// </summary>
        public decimal Get_ClientVersion()
        {
            string acctualversion = "0.00";
            try
            {
                if (System.IO.File.Exists(LDirectoryPath + XmlFileName))
                {
                    XmlDocument XD1 = new XmlDocument();
                    XD1.Load(LDirectoryPath + XmlFileName);
                    int BuildYear = Convert.ToInt32(XD1.SelectSingleNode("XV/BuildDate").InnerText);
                    int BuildMonth = Convert.ToInt32(XD1.SelectSingleNode("XV/Build").InnerText);
                    acctualversion = BuildYear + "." + BuildMonth.ToString();
                    webex.ErrorMessage = SUCCESS_MESSAGE;
                }
            }
            catch (Exception ex)
            {
                webex.ErrorMessage = "Failed";
                webex.ErrorDescription = "FUNCTION Get_ClientVersion IN Bll is failed " + ex.ToString();
            }
            return Convert.ToDecimal(acctualversion);
        }

        /// <summary>
        /// Same calculation as Get_ClientVersion, applied to the config in the LocalUpdate folder,
        /// so the two results can be compared directly.
        /// </summary>
        public decimal Get_LocalUpdateVersion()
        {
            string acctualversion = "0.00";
            try
            {
                if (System.IO.File.Exists(UDirectoryPath + XmlFileName))
                {
                    XmlDocument XD2 = new XmlDocument();
                    XD2.Load(UDirectoryPath + XmlFileName);
                    int BuildYear = Convert.ToInt32(XD2.SelectSingleNode("XV/BuildDate").InnerText);
                    int BuildMonth = Convert.ToInt32(XD2.SelectSingleNode("XV/Build").InnerText);
                    acctualversion = BuildYear + "." + BuildMonth.ToString();
                    webex.ErrorMessage = SUCCESS_MESSAGE;
                }
            }
            catch (Exception ex)
            {
                webex.ErrorMessage = "Failed";
                webex.ErrorDescription = "FUNCTION Get_LocalUpdateVersion IN Bll is failed " + ex.ToString();
            }
            return Convert.ToDecimal(acctualversion);
        }

        /// <summary>
        /// Download flow. The ServerDll folder is wiped, the server config is saved there, and it
        /// is compared against the local config. Returns false when the config could not be saved
        /// or either XML file is absent or does not load.
        /// </summary>
        public bool TransferZipFileFromServerToClient()
        {
            bool bSucces = false;
            WriteErrorLog("Local update: preparing server directory", @"\Log.txt");
            // Empties ServerDll so that only files from this run are there. A failure here is
            // recorded in webex, but Get_ServerConfigXML replaces webex with a new instance, so
            // that record does not reach the caller.
            DirectoryCheck();
            WriteErrorLog("Local update: server directory prepared", @"\Log.txt");

            // Fetches the server's DLL.xml bytes and writes them into ServerDll. Null bytes or a
            // write error make this false, and the method then returns false without comparing
            // anything.
            if (TransferZipFileFromserverToClient(Get_ServerConfigXML()) == true)
            {
                // Both configs must exist; without the installed Webtelbin copy, no package is
                // compared or downloaded.
                if (File.Exists(LDirectoryPath + XmlFileName) && File.Exists(SDirectoryPath + XmlFileName))
                {
                    WriteErrorLog("Local update: config files found", @"\Log.txt");
                    XmlDocument Source_XD = new XmlDocument();
                    XmlDocument Local_XD = new XmlDocument();
                    // Success is set before the two loads so that a failure in either load turns
                    // it to "Failed".
                    webex.ErrorMessage = SUCCESS_MESSAGE;
                    try
                    {
                        Source_XD.Load(SDirectoryPath + XmlFileName);
                    }
                    catch (Exception ex)
                    {
                        bSucces = false;
                        webex.ErrorMessage = "Failed";
                        webex.ErrorDescription = "FUNCTION TransferZipFileFromServerToClient IN Bll is failed " + ex.ToString();
                    }
                    try
                    {
                        Local_XD.Load(LDirectoryPath + XmlFileName);
                    }
                    catch (Exception ex)
                    {
                        bSucces = false;
                        webex.ErrorMessage = "Failed";
                        webex.ErrorDescription = "FUNCTION TransferZipFileFromServerToClient IN Bll is failed " + ex.ToString();
                    }
                    // The comparison runs only when both documents loaded.
                    if (StringOperation.CompareString(webex.ErrorMessage, SUCCESS_MESSAGE))
                    {
                        bSucces = TransferBinaryFileFromClientToServer(Local_XD, Source_XD);
                    }
                }
            }

            return bSucces;
        }

        /// <summary>
        /// Compares the local and server versions of each package and downloads the newer ones from the server.
        /// </summary>
        private bool TransferBinaryFileFromClientToServer(XmlDocument ClientFile_XD, XmlDocument SourceFile_XD)
        {
            // bSucces becomes true only after a package is written, so the method returns false
            // when no server version is higher. When it returns true, every newer package visited
            // was written.
            bool bSucces = false;
            XmlDocument ServerXD = SourceFile_XD;
            XmlDocument LocalXD = ClientFile_XD;
            double ClientVersion = Convert.ToDouble(5555);
            byte[] retval2 = null;
            int retrycount = 0;
            // Every key must exist in both documents: SelectSingleNode returns null for a missing
            // node, and reading InnerText then throws an exception that this method does not
            // catch.
            foreach (string key in DirectoryCheckList.Keys)
            {
                string value = Convert.ToString(DirectoryCheckList[key]);
                WriteErrorLog("DictionaryEntry " + value, @"\Log.txt");

                // Versions are compared as doubles parsed from the node text. A server "3" against
                // a local "2" downloads the package; an equal or lower server value skips it.
                double ServerVersion = Convert.ToDouble(ServerXD.SelectSingleNode(key).InnerText);
                ClientVersion = Convert.ToDouble(LocalXD.SelectSingleNode(key).InnerText);
                if (ServerVersion > ClientVersion)
                {
                    // Retry state is reset for each package, so one package's failures do not use
                    // up the next one's attempts.
                    retval2 = null;
                    retrycount = 0;

                    do
                    {
                        // Called with a zip name, the remote method returns that package's bytes
                        // and sets webex. The bytes are written only when they are non-null and
                        // webex reports success.
                        retval2 = remoteClient.Get_ServerConfigXml(value + ".zip", ref webex);
                        if (retval2 != null && StringOperation.CompareString(webex.ErrorMessage, SUCCESS_MESSAGE))
                        {
                            bSucces = TransferZipFileFromserverToClient(retval2, value + ".zip");
                        }
                        else
                        {
                            // A failed fetch adds RETRY_COUNT_ONE, waits TIMEOUT_150SEC and
                            // reconnects before trying again. The loop ends on success or once the
                            // count passes RETRY_COUNT_TEN.
                            retrycount = retrycount + RETRY_COUNT_ONE;
                            System.Threading.Thread.Sleep(TIMEOUT_150SEC);
                            CheckReconnection();
                            bSucces = false;
                        }
                    } while (bSucces == false && retrycount <= RETRY_COUNT_TEN);

                    // A package that still failed stops the whole loop, so later packages are not
                    // fetched and false is returned.
                    if (bSucces == false)
                    {
                        break;
                    }
                }
            }

            retval2 = null;
            // Closes the connection used by the fetches, whether the loop finished or broke early.
            DALClosecnn(remoteClient);
            return bSucces;
        }

        /// <summary>
        /// Writes a downloaded package into the server directory of the client.
        /// </summary>
        private bool TransferZipFileFromserverToClient(byte[] zipped_byteArray, string Stype)
        {
            // Null bytes return false and leave webex untouched.
            bool bSucces = false;
            if (zipped_byteArray != null)
            {
                // FileMode.CreateNew throws when the file already exists, so any earlier copy is
                // deleted first.
                if (File.Exists(SDirectoryPath + Stype))
                {
                    FileOperation.DeleteFile(SDirectoryPath + Stype);
                }
                try
                {
                    BinaryWriter sw = new BinaryWriter(new FileStream(SDirectoryPath + Stype, FileMode.CreateNew, FileAccess.Write));
                    sw.Write(zipped_byteArray);
                    sw.Close();

                    File.SetAttributes(SDirectoryPath + Stype, FileAttributes.ReadOnly);
                    bSucces = true;
                    webex.ErrorMessage = SUCCESS_MESSAGE;
                }
                catch (Exception ex)
                {
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "FUNCTION TransferZipFileFromserverToClient IN Bll is failed " + ex.ToString();
                }
            }
            return bSucces;
        }

        /// <summary>
        /// Appends a message with the current time to a log file in the working directory.
        /// </summary>
        public void WriteErrorLog(string ErrMsg, string logFilename = @"\Log.txt")
        {
            // Any failure to open or write the log is swallowed, so logging never interrupts the
            // update flow.
            try
            {
                // logFilename is appended directly to the working directory path, so it needs its
                // leading backslash, as in \Log.txt. The file is opened in append mode on each
                // call.
                StreamWriter sw = new StreamWriter(Environment.CurrentDirectory + logFilename, true);
                // Each entry is one line ending in a 12-hour timestamp with AM or PM.
                sw.Write(ErrMsg + " " + DateTime.Now.ToString("MM/dd/yyyy hh:mm:ss tt") + Environment.NewLine);
                sw.Flush();
                sw.Close();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Writes the server configuration XML into the server directory of the client.
        /// </summary>
        private bool TransferZipFileFromserverToClient(byte[] byteArray)
        {
            bool bSucces = false;
            // The length is logged before the null check, so null input is logged as size 0.
            int length = byteArray != null ? byteArray.Length : 0;
            WriteErrorLog("Config file size: " + length.ToString(), @"\Log.txt");
            if (byteArray != null)
            {
                // CreateNew would fail on an existing DLL.xml, hence the delete.
                if (File.Exists(SDirectoryPath + XmlFileName))
                {
                    FileOperation.DeleteFile(SDirectoryPath + XmlFileName);
                }

                try
                {
                    WriteErrorLog("Writing server config file", @"\Log.txt");
                    BinaryWriter sw = new BinaryWriter(new FileStream(SDirectoryPath + XmlFileName, FileMode.CreateNew, FileAccess.Write));
                    sw.Write(byteArray);
                    sw.Close();

                    File.SetAttributes(SDirectoryPath + XmlFileName, FileAttributes.ReadOnly);

                    bSucces = true;
                    webex.ErrorMessage = SUCCESS_MESSAGE;
                }
                catch (Exception ex)
                {
                    // Unlike the package writer, this one also shows a message box before
                    // recording the failure in webex.
                    DialogResult dgr = MessageBox.Show("TransferZipFileFromserverToClient IN BLL is failed " + ex.ToString());
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "TransferZipFileFromserverToClient IN BLL is failed " + ex.ToString();
                }
            }
            return bSucces;
        }

        /// <summary>
        /// Recreates the server directory of the client empty.
        /// </summary>
        private void DirectoryCheck()
        {
            try
            {
                // The recursive delete removes everything left from an earlier download before the
                // folder is recreated. Errors are recorded in webex, not thrown.
                if (Directory.Exists(SDirectoryPath))
                {
                    Directory.Delete(SDirectoryPath, true);
                }
                Directory.CreateDirectory(SDirectoryPath);
            }
            catch (Exception ex)
            {
                webex.ErrorMessage = "Failed";
                webex.ErrorDescription = "FUNCTION DirectoryCheck IN Bll is failed " + ex.ToString();
            }
        }

        /// <summary>
        /// Reads a file of the client into a byte array.
        /// </summary>
        /// <param name="Loc">Name and location of source file</param>
        /// <returns> Array of bytes containing the file</returns>
        private byte[] Get_ClientBinaryFile(string Loc)
        {
            byte[] byteArrayImage = null;
            try
            {
                // A missing file yields null without touching webex; the upload loop treats null
                // as "skip this package".
                if (File.Exists(Loc))
                {
                    BinaryReader Getfilereader = new BinaryReader(new FileStream(Loc, FileMode.Open, FileAccess.Read));
                    Getfilereader.BaseStream.Seek(0, SeekOrigin.Begin);
                    // The whole file is read in one call. Convert.ToInt32 throws OverflowException
                    // for lengths above int.MaxValue, and the catch turns that into a null result.
                    byteArrayImage = Getfilereader.ReadBytes(Convert.ToInt32(Getfilereader.BaseStream.Length));
                    Getfilereader.Close();
                    GC.Collect();
                    GC.WaitForPendingFinalizers();
                }
            }
            catch (Exception ex)
            {
                webex.ErrorMessage = "Failed";
                webex.ErrorDescription = "FUNCTION Get_ClientBinaryFile IN Bll is failed " + ex.ToString();
            }

            return byteArrayImage;
        }

        public decimal Get_ServerVersion()
        {
            // Returns 0 if every attempt fails or the user cancels.
            decimal retval = default(decimal);
            do
            {
                try
                {
                    // Because each attempt gets a fresh webex, the caller sees only the last
                    // attempt's status.
                    webex = new BrasatiaException.BrasatiaException();
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    retval = remoteClient.Get_ServerVersion(ref webex); //uses this Proxy object to access the DALC function here.
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // On a socket failure, DALConnectionFailure asks the user for a choice. Cancel
                    // is mapped to None to end the loop; any other answer runs DALExceptionAction,
                    // and the loop repeats only when that answer was Retry.
                    dialogresult = DALConnectionFailure();
                    if (dialogresult == DialogResult.Cancel)
                    {
                        dialogresult = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    // Any other exception ends the loop at once, with the error recorded in webex.
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "FUNCTION Get_ServerVersion IN Bll is failed " + ex.ToString();
                    dialogresult = DialogResult.None;
                }
            }
            while (dialogresult == DialogResult.Retry);

            return retval;
        }

        public decimal Get_ServerLocalUpdateVersion()
        {
            // Same retry loop as Get_ServerVersion, around the remote Get_ServerLocalUpdateVersion
            // call; returns 0 when no call completes.
            decimal retval = default(decimal);
            do
            {
                try
                {
                    webex = new BrasatiaException.BrasatiaException();
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    retval = remoteClient.Get_ServerLocalUpdateVersion(ref webex); //uses this Proxy object to access the DALC function here.
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dialogresult = DALConnectionFailure();
                    if (dialogresult == DialogResult.Cancel)
                    {
                        dialogresult = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "FUNCTION Get_ServerLocalUpdateVersion IN Bll is failed " + ex.ToString();
                    dialogresult = DialogResult.None;
                }
            }
            while (dialogresult == DialogResult.Retry);

            return retval;
        }

        public byte[] Get_ServerConfigXML()
        {
            // Returns the server config's raw bytes, or null when no attempt completes. The
            // download flow writes these bytes unchanged to ServerDll\DLL.xml.
            byte[] retval = null;
            do
            {
                try
                {
                    webex = new BrasatiaException.BrasatiaException();
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    retval = remoteClient.Get_ServerConfigXML(ref webex); //uses this Proxy object to access the DALC function here.
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dialogresult = DALConnectionFailure();
                    if (dialogresult == DialogResult.Cancel)
                    {
                        dialogresult = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "FUNCTION Get_ServerConfigXML IN Bll is failed " + ex.ToString();
                    dialogresult = DialogResult.None;
                }
            }
            while (dialogresult == DialogResult.Retry);

            return retval;
        }

        public bool CreateServerTempFolder()
        {
            // Same retry loop; returns false when no attempt completes.
            bool retval = false;
            do
            {
                try
                {
                    webex = new BrasatiaException.BrasatiaException();
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    retval = remoteClient.CreateServerTempFolder(ref webex); //uses this Proxy object to access the DALC function here.
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dialogresult = DALConnectionFailure();
                    if (dialogresult == DialogResult.Cancel)
                    {
                        dialogresult = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "FUNCTION CreateServerTempFolder IN Bll is failed " + ex.ToString();
                    dialogresult = DialogResult.None;
                }
            }
            while (dialogresult == DialogResult.Retry);

            return retval;
        }

        /// <summary>
        /// Fetch Bye Array from Client and Insert in to remote location server
        /// </summary>
        /// <returns> Bool</returns>
        public bool TransferZipFileFromClientToServer()
        {
            bool bSucces = false;
            // Prepares the server folder before any file is sent; the loop below runs whatever
            // this returns.
            bool retvalue = CreateServerTempFolder();

            foreach (string key in DirectoryCheckList.Keys)
            {
                string value = Convert.ToString(DirectoryCheckList[key]);
                // Zips absent from LocalUpdate come back null and are skipped, so only packages
                // present locally are sent.
                byte[] ZipbyteArrayImage = Get_ClientBinaryFile(UDirectoryPath + value + ".zip");
                if (ZipbyteArrayImage != null)
                {
                    if (TransferZipFileFromClientToServer(ZipbyteArrayImage, value + ".zip") == true)
                    {
                        bSucces = true;
                    }
                    else
                    {
                        // One failed upload stops the loop, and the config is then not sent.
                        bSucces = false;
                        break;
                    }
                }
            }
            // The config is sent only after every present zip went up and at least one existed.
            // With no zips in LocalUpdate, bSucces stays false and nothing more is sent.
            if (bSucces == true)
            {
                // If LocalUpdate has no DLL.xml, nothing more is sent and the result stays true
                // from the zips.
                byte[] Serverzipped_byteArray = Get_ClientBinaryFile(UDirectoryPath + XmlFileName);
                if (Serverzipped_byteArray != null)
                {
                    if (TransferZipFileFromClientToServer(Serverzipped_byteArray, XmlFileName) == true)
                    {
                        bSucces = true;
                    }
                    else
                    {
                        bSucces = false;
                    }
                }
            }

            return bSucces;
        }

        /// <summary>
        /// Uploads a byte array to the remote server.
        /// </summary>
        /// <param name="zipped_byteArray">Array of bytes containing the file</param>
        /// <param name="Stype">Name of the file on the server</param>
        /// <returns> bool value</returns>
        private bool TransferZipFileFromClientToServer(byte[] zipped_byteArray, string Stype)
        {
            bool bSucces = false;
            do
            {
                try
                {
                    webex = new BrasatiaException.BrasatiaException();
                    bSucces = remoteClient.TransferZipFileFromClientToServer(zipped_byteArray, Stype, ref webex); //uses this Proxy object to access the DALC function here.
                    // Success is written after the call, replacing anything the remote call stored
                    // in webex; the returned bool is what reports the upload's outcome.
                    webex.ErrorMessage = SUCCESS_MESSAGE;
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dialogresult = DALConnectionFailure();
                    if (dialogresult == DialogResult.Cancel)
                    {
                        dialogresult = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "FUNCTION TransferZipFileFromClientToServer IN Bll is failed " + ex.ToString();
                    dialogresult = DialogResult.None;
                }
            }
            while (dialogresult == DialogResult.Retry);

            return bSucces;
        }

        public bool CloseServerandUpdate()
        {
            // Same retry loop as the other wrappers, but no GetDatabaseConnection call precedes
            // the remote call here or in CheckLocalUpdateDisabled.
            bool retvalue = false;
            do
            {
                try
                {
                    webex = new BrasatiaException.BrasatiaException();
                    retvalue = remoteClient.CloseServerandUpdate(ref webex);
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dialogresult = DALConnectionFailure();
                    if (dialogresult == DialogResult.Cancel)
                    {
                        dialogresult = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "FUNCTION SetTempFolderOnlyReadAccess IN Bll is failed " + ex.ToString();
                    dialogresult = DialogResult.None;
                }
            }
            while (dialogresult == DialogResult.Retry);

            return retvalue;
        }

        public bool CheckLocalUpdateDisabled()
        {
            // A failed check and a false answer from the server return the same value; only webex
            // tells them apart.
            bool retvalue = false;
            do
            {
                try
                {
                    webex = new BrasatiaException.BrasatiaException();
                    retvalue = remoteClient.CheckLocalUpdateDisabled(ref webex);
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dialogresult = DALConnectionFailure();
                    if (dialogresult == DialogResult.Cancel)
                    {
                        dialogresult = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    webex.ErrorMessage = "Failed";
                    webex.ErrorDescription = "FUNCTION CheckLocalUpdateDisabled IN Bll is failed " + ex.ToString();
                    dialogresult = DialogResult.None;
                }
            }
            while (dialogresult == DialogResult.Retry);

            return retvalue;
        }
    }
}
