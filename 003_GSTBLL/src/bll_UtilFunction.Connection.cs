/*
 * Gives the business classes many names for two server-object steps: selecting the client database
 * by name, whose bool result reports success, and ending the call's unit of work with
 * CloseConnection. A call is expected to select first, run its data calls, then close.
 * CommitTransaction is the one member that forwards a commit instead.
 */
using GSTDALC;

namespace GSTBLL
{
	/// <summary>
	/// The connection idioms the business classes call on themselves: each selects the client
	/// database on the server object (see RemoteConnection) or ends the call's unit of work.
	/// </summary>
	public partial class bll_UtilFunction
	{
		/// <summary>
		/// Unlike the select idioms, this opens through Connect on the object's own remoteClient
		/// field rather than on a passed client.
		/// </summary>
		public bool Connect(string dbName)
		{
			return remoteClient.Connect(dbName);
		}

		public bool chkcon(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		public bool OpenConnection(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		public bool GetTransaction(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		public void CommitTransaction(GetRemotClassObject client)
		{
			client.CommitTransaction();
		}

		public void CloseConnection(GetRemotClassObject client)
		{
			client.CloseConnection();
		}
			public bool GM_Remoting_Connection(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}
			public bool Dm_UpdateClientDatabase(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}
			public bool Change_Database(string dbName)
		{
			return remoteClient.SelectDatabase(dbName);
		}

		public void Close_Connection(GetRemotClassObject client)
		{
			client.CloseConnection();
		}
			/// <summary>
			/// Static, so it can be called without a business object, but the client must then be
			/// passed in.
			/// </summary>
			public static bool SetClientConnectionState(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}
			public bool setProperties(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		public void DisposeData(GetRemotClassObject client)
		{
			client.CloseConnection();
		}
			public bool open_Connection(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		public void close_Connection(GetRemotClassObject client)
		{
			client.CloseConnection();
		}
	}
}
