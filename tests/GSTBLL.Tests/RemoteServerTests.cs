using System;
using System.Runtime.Remoting;
using System.Threading.Tasks;
using GSTDALC;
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

        /// <summary>Runs one statement on the test's organisation database, beside the server.</summary>
        static void OnTestDatabase(string sql, string name = null)
        {
            using (MySqlConnection connection = new MySqlConnection("Server=127.0.0.1;Port=3306;Uid=wgst;Pwd=wgst;Database=" + ServerHost.TestDatabase))
            {
                connection.Open();
                using (MySqlCommand command = new MySqlCommand(sql, connection))
                {
                    if (name != null)
                        command.Parameters.AddWithValue("@name", name);
                    command.ExecuteNonQuery();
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

            OnTestDatabase("INSERT INTO AssesseeMaster (AssesseeName) VALUES (@name)", "test assessee");
            Assert.True(Within(read));
        }
    }
}
