using System;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Http;
using GSTDALC;
using GSTUtility;

namespace GSTBLL.Tests
{
    /// <summary>
    /// Test helper: the server side of the remoting tests, in a process of its own. It prepares the
    /// organisation database through the server object the way the server program's start does
    /// (010 ApplicationModule / frm_Splash: database type, organisation database and its schema
    /// update, wgst org), then serves GetRemotClassObject as a singleton named "WGSTServer" on an
    /// HTTP channel until its standard input closes.
    /// </summary>
    public static class ServerHost
    {
        /// <summary>The organisation database the tests use.</summary>
        public const string TestDatabase = "gstbll_t_org";

        public static int Main(string[] args)
        {
            int port = int.Parse(args[0]);
            GetRemotClassObject server = new GetRemotClassObject();
            server.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql);
            server.GSTApplicatationClass_Setdbname(TestDatabase);
            if (!server.GSTApplicatationClass_CheckOrganisationMaster(server.GSTApplicatationClass_Getdbname()))
                server.GSTApplicatationClass_CreateOrganisationMaster();
            server.GSTApplicatationClass_UpdateDatabase(TestDatabase);
            if (!server.GSTApplicatationClass_Checkwgstorg())
                server.GSTApplicatationClass_Createwgstorg();

            ChannelServices.RegisterChannel(new HttpChannel(port), false);
            RemotingConfiguration.CustomErrorsMode = CustomErrorsModes.Off;
            RemotingServices.Marshal(server, "WGSTServer");
            Console.WriteLine("ready");
            Console.In.ReadToEnd();
            return 0;
        }
    }
}
