using System;
using GSTDALC;

namespace GSTBLL
{
	/// <summary>
	/// The connection idioms the business classes call on the remote object. The server object
	/// (GetRemotClassObject, served as a singleton) opens and closes its database connection
	/// within each call, on the database last chosen through GSTApplicatationClass_Setdbname, so
	/// choosing a client database selects it there and closing leaves nothing to do on the client.
	/// </summary>
	public static class RemoteConnection
	{
		static bool SelectDb(GetRemotClassObject remoteClient, string dbName)
		{
			remoteClient.GSTApplicatationClass_Setdbname(dbName ?? "");
			return true;
		}

		public static bool Connect(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool SelectItaxClient(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool ConfigureDatabase(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool SelectDatabase(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool CheckDbExistence(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool Open(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool OpenGstDBConnection(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool ClientDBPasskey(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool OpenClientConnection(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }
		public static bool OpenDatabaseConnection(this GetRemotClassObject remoteClient, string dbName) { return SelectDb(remoteClient, dbName); }

		public static void Disconnect(this GetRemotClassObject remoteClient) { }
		public static void Close(this GetRemotClassObject remoteClient) { }
		public static void CloseClient(this GetRemotClassObject remoteClient) { }
		public static void CloseConnection(this GetRemotClassObject remoteClient) { }
		public static void closeConnection(this GetRemotClassObject remoteClient) { }
		public static void CloseCon(this GetRemotClassObject remoteClient) { }
		public static void CloseClientConnection(this GetRemotClassObject remoteClient) { }
		public static void FUN_CloseAdminCon(this GetRemotClassObject remoteClient) { }
		public static void CommitTransaction(this GetRemotClassObject remoteClient) { }
		public static void Commit(this GetRemotClassObject remoteClient) { }
	}
}
