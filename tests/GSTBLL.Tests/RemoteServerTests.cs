using System;
using System.Data;
using System.Runtime.Remoting;
using System.Threading.Tasks;
using GSTDALC;
using GSTUtility;
using MySql.Data.MySqlClient;
using Xunit;

namespace GSTBLL.Tests
{
    /// <summary>
    /// Starts the server process and points this process's remote object at it the way the client
    /// programs do (ApplicationRegistration_BLL.RegisterChanel and ActivateServer).
    /// </summary>
    public sealed class RemoteClient : IDisposable
    {
        public readonly ServerProcess Server;
        public readonly bool ChannelRegistered;
        public readonly bool ServerActivated;

        public RemoteClient()
        {
            Server = new ServerProcess();
            ApplicationRegistration_BLL registration = new ApplicationRegistration_BLL();
            ChannelRegistered = registration.RegisterChanel();
            ServerActivated = registration.ActivateServer("127.0.0.1");
            // The client database, and its tables from the shipped schema, as the programs' start takes them
            // (a business object made after the activation reaches the server).
            new ApplicationRegistration_BLL().Getdbname();
            using (GSTApplicatationClass application = new GSTApplicatationClass())
            {
                application.UpdateDatabase();
            }
        }

        public void Dispose()
        {
            Server.Dispose();
        }
    }

    public partial class RemoteServerTests : IClassFixture<RemoteClient>
    {
        readonly RemoteClient client;

        public RemoteServerTests(RemoteClient client)
        {
            this.client = client;
        }

        /// <summary>A business call runs off the test thread, so a dialog it might show cannot hold the run.</summary>
        static T Within<T>(Func<T> call)
        {
            Task<T> task = Task.Run(call);
            Assert.True(task.Wait(TimeSpan.FromMinutes(3)), "the business call did not return");
            return task.Result;
        }

        /// <summary>
        /// Runs one statement on the test's organisation database, beside the server, with the values as
        /// @p0, @p1, ...; answers the new row's id.
        /// </summary>
        static long OnTestDatabase(string sql, params object[] values)
        {
            return Run(sql, values, command => { command.ExecuteNonQuery(); return command.LastInsertedId; });
        }

        static long Count(string table, string filter, params object[] values)
        {
            return Run("select count(*) from " + table + " where " + filter, values, command => Convert.ToInt64(command.ExecuteScalar()));
        }

        static long Run(string sql, object[] values, Func<MySqlCommand, long> run)
        {
            using (MySqlConnection connection = new MySqlConnection("Server=127.0.0.1;Port=3306;Uid=wgst;Pwd=wgst;Database=" + ServerHost.TestDatabase))
            {
                connection.Open();
                using (MySqlCommand command = new MySqlCommand(sql, connection))
                {
                    for (int i = 0; i < values.Length; i++)
                        command.Parameters.AddWithValue("@p" + i, values[i]);
                    return run(command);
                }
            }
        }

        [Fact]
        public void UpdateDatabase_is_answered_by_the_server_process()
        {
            Assert.True(client.ChannelRegistered);
            Assert.True(client.ServerActivated);
            using (GetRemotClassObject remote = new GetRemotClassObject())
            {
                Assert.True(RemotingServices.IsTransparentProxy(remote));
            }

            bool updated = Within(() =>
            {
                using (GSTApplicatationClass application = new GSTApplicatationClass())
                {
                    return application.UpdateDatabase();
                }
            });

            Assert.True(updated);
        }

        [Fact]
        public void AssesseeMaster_read_returns_what_the_servers_table_holds()
        {
            Func<bool> read = () =>
            {
                using (GSTApplicatationClass application = new GSTApplicatationClass())
                {
                    return application.CheckAssesseeExist();
                }
            };

            OnTestDatabase("DELETE FROM AssesseeMaster");
            Assert.False(Within(read));

            OnTestDatabase("INSERT INTO AssesseeMaster (AssesseeName) VALUES (@p0)", "test assessee");
            Assert.True(Within(read));
        }

        [Fact]
        public void List_read_hands_back_the_rows_of_its_table_call_after_call()
        {
            OnTestDatabase("DELETE FROM mst_computation");
            long first = OnTestDatabase("INSERT INTO mst_computation (AssesseeId, PremiseId, Fyear, MonthId, USERTYPE) VALUES (7, 3, 2024, 5, 1), (7, 3, 2024, 5, 1), (7, 3, 2024, 6, 1)");

            // Three calls in a row: a client connection the channel failed to give back would hold the third.
            for (int call = 0; call < 3; call++)
            {
                WebtelException.WebtelException error = null;
                DataSet rows = Within(() => new GST_ComputationListData_BLL().GetData(7, 3, 2024, 5, DealerType.Regular, out error));
                Assert.Equal(new[] { first, first + 1 }, new[] { Convert.ToInt64(rows.Tables["mst_computation"].Rows[0]["Id"]), Convert.ToInt64(rows.Tables["mst_computation"].Rows[1]["Id"]) });
                Assert.False(error.IsError);
            }
        }

        [Fact]
        public void Failed_reads_hand_back_their_carrier_with_the_servers_error()
        {
            BrasatiaException.BrasatiaException error = null;
            Within(() => new GST_ReportTemplate_BLL().GetReportTemplateData(7, 3, 0, 1, out error));
            Assert.True(error.IsError);
            Assert.Contains("report-template query is not part of this source", error.ToString());

            Within(() => new GST_loadandcheck_registration_BLL().loadandcheck_registrationGetData(7, 3, out error));
            Assert.Equal("Error", error.getExceptionMessage());
            Assert.Contains("is not part of this source", error.ToString());
        }

        [Fact]
        public void Premise_UpdateDelFlag_leaves_the_server_serving()
        {
            BrasatiaException.BrasatiaException error = null;
            Assert.False(Within(() => new GST_PremiseMaster_BLL().UpdateDelFlag(3, 1, out error)));
            Assert.NotNull(error);
            using (GetRemotClassObject remote = new GetRemotClassObject())
            {
                Assert.Equal(ServerHost.TestDatabase, remote.GSTApplicatationClass_Getdbname());
            }
        }

        [Fact]
        public void Local_update_download_with_an_unreadable_server_config_answers_false()
        {
            string serverUpdate = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(new Uri(typeof(ServerHost).Assembly.CodeBase).LocalPath), "Update");
            string client = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "gstbll-localupdate");
            string cwd = Environment.CurrentDirectory;
            System.IO.Directory.CreateDirectory(serverUpdate);
            System.IO.Directory.CreateDirectory(System.IO.Path.Combine(client, "Webtelbin"));
            System.IO.File.WriteAllText(System.IO.Path.Combine(serverUpdate, "configAutoUpdate.xml"), "not xml");
            System.IO.File.WriteAllText(System.IO.Path.Combine(client, "Webtelbin", "DLL.xml"), "<XV><CSS>1</CSS></XV>");
            try
            {
                Environment.CurrentDirectory = client;   // LocalUpdate_BLL's folders hang off the working directory
                LocalUpdate_BLL update = new LocalUpdate_BLL();
                Assert.False(Within(() => update.TransferZipFileFromServerToClient()));
                Assert.Equal("Failed", update.webex.ErrorMessage);
            }
            finally
            {
                Environment.CurrentDirectory = cwd;
                System.IO.File.Delete(System.IO.Path.Combine(serverUpdate, "configAutoUpdate.xml"));
            }
        }

        [Fact]
        public void Account_package_connection_check_answers_success_only_when_it_opens()
        {
            GST_ImportFromAccPkg_BLL package = new GST_ImportFromAccPkg_BLL();
            Assert.Equal(Constants.CONNECTION_SUCCESS, Within(() => package.Open("server=127.0.0.1;port=3306;user id=wgst;password=wgst", AcctPkgDatabaseType.MYSQL)));
            Assert.Equal(0, Within(() => package.Open("server=127.0.0.1;port=3306;user id=wgst;password=wrong", AcctPkgDatabaseType.MYSQL)));
        }
    }
}
