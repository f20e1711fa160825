using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>
    /// The database administration, check and upgrade receivers of GSTApplicatationClass, joined
    /// to the server object's GSTApplicatationClass_* members, and the name and dialog helpers
    /// its methods use.
    /// </summary>
    public partial class GSTApplicatationClass
    {
        readonly DatabaseAdmin objAdmin = new DatabaseAdmin();
        readonly DatabaseCheck objDBCheck = new DatabaseCheck();
        readonly DatabaseUpgrade objUpgradedAction = new DatabaseUpgrade();
        readonly NameConverter cmnf = new NameConverter();
        readonly NameConverter nfInvoke = new NameConverter();
        BusinessLayerModule objBusinessLayerModule { get { return new BusinessLayerModule(remoteClient); } }

        sealed class DatabaseAdmin
        {
            /// <summary>Selects the database on the server and tells whether it exists there.</summary>
            public bool CheckDatabaseExist(GetRemotClassObject remoteClient, string dbName)
            {
                return remoteClient.GSTApplicatationClass_CheckOrganisationMaster(dbName);
            }
            public bool CreateDatabase(GetRemotClassObject remoteClient, string dbName)
            {
                remoteClient.GSTApplicatationClass_Setdbname(dbName);
                return remoteClient.GSTApplicatationClass_CreateOrganisationMaster();
            }
            public bool Createwgstorganisation(GetRemotClassObject remoteClient)
            {
                return remoteClient.GSTApplicatationClass_Createwgstorg();
            }
        }

        sealed class DatabaseCheck
        {
            public bool CheckDatabse(GetRemotClassObject remoteClient)
            {
                return remoteClient.GSTApplicatationClass_CheckMySqlDatabase();
            }
            public bool CheckDatabse(GetRemotClassObject remoteClient, string dbName)
            {
                return remoteClient.GSTApplicatationClass_RepairDatabase(dbName);
            }
            public bool CheckAssesseeDBTable(GetRemotClassObject remoteClient)
            {
                return remoteClient.OrganisationMaster_DALC_CheckAssesseeExist();
            }
            public bool CheckPremiseDBTable(GetRemotClassObject remoteClient)
            {
                return remoteClient.GST_PremiseMaster_DALC_CheckPremiseExist();
            }
            public bool ChargetableAuditor(GetRemotClassObject remoteClient)
            {
                return remoteClient.GST_PremiseMaster_DALC_CheckPremiseForAuditorVersion();
            }
        }

        sealed class DatabaseUpgrade
        {
            public bool UpDateDataBase(GetRemotClassObject remoteClient, string dbName)
            {
                return remoteClient.GSTApplicatationClass_UpdateDatabase(dbName);
            }
        }

        /// <summary>Database names are used as given: each helper hands its text on unchanged.</summary>
        sealed class NameConverter
        {
            public string F_Converter(string text) { return text; }
            public string FGTrim(string text) { return text == null ? "" : text.Trim(); }
        }

        sealed class BusinessLayerModule
        {
            readonly GetRemotClassObject remoteClient;
            public BusinessLayerModule(GetRemotClassObject remoteClient) { this.remoteClient = remoteClient; }
            /// <summary>The organisation database the server is set to.</summary>
            public string getOrganisationMasterdatabasename() { return remoteClient.GSTApplicatationClass_Getdbname(); }
        }

        static string nfMyMethod(string name) { return name; }

        /// <summary>The name of the database numbered number + 1: the base name followed by the number.</summary>
        static string nfAppend_Strings(string name, int number) { return name + number.ToString(); }

        /// <summary>The server could not be reached: Retry goes on to the settings question.</summary>
        static DialogResult ShowCAErr(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        /// <summary>Retry keeps the server settings as they are; Cancel opens them for editing.</summary>
        static DialogResult ShowXMLCon(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn("Check the server settings in " + PortSettingFile);
        }

        static void FGOpenXML(bll_UtilFunction owner)
        {
            try
            {
                Process.Start(PortSettingFile);
            }
            catch (Exception ex)
            {
                owner.ShowMessageError(ex, "FGOpenXML");
            }
        }

        static string PortSettingFile { get { return Path.Combine(Path.Combine(Application.StartupPath, "Config"), "portset.xml"); } }

        static DialogResult ShowErrMsg(bll_UtilFunction owner, Exception ex, string caption)
        {
            return owner.ShowMessageError(ex, caption);
        }
    }
}
