using System.Collections.Generic;
using System.Net.Sockets;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
	/// <summary>
	/// More of the connection idioms, retry answers and row helpers the business classes call on
	/// themselves, under the names those classes use (report, organisation, TDS, ledger,
	/// transfer-log, filing, series-master, sale-register and report-template classes).
	/// </summary>
	public partial class bll_UtilFunction
	{
		public bool GetDatabaseConnection(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		public bool SetDataBase(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		public bool SetBaseConnectompen(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		public void DALClosecnn(GetRemotClassObject client)
		{
			client.CloseConnection();
		}

		/// <summary>Called after the server call: the call's unit of work ends.</summary>
		public void OpenBaseConn(GetRemotClassObject client)
		{
			client.CloseConnection();
		}

		/// <summary>The answer to the lost-server prompt was Retry: select the client database again before the call runs again.</summary>
		public void InitializeDataBaseMethodInvokeDelegate()
		{
			remoteClient.SelectDatabase(ClientDBName);
		}

		/// <summary>The server could not be reached: Retry tries again, Cancel gives up the call.</summary>
		public DialogResult DALConnectionFailure()
		{
			return ShowMessageSrvConn();
		}

		/// <summary>The server could not be reached: Retry tries again, Cancel gives up the call.</summary>
		public DialogResult willableDBExveption()
		{
			return ShowMessageSrvConn();
		}

		public void DALExceptionAction()
		{
			ExitApplication();
		}

		public void throwSocketExceptionResult()
		{
			ExitApplication();
		}

		/// <summary>The retry loops already let the user choose; nothing more is done with the error here.</summary>
		public void RequestDialogCall(SocketException error)
		{
		}

		protected const bool resFalse = false;
		/// <summary>The user's Retry answer to the lost-server prompt.</summary>
		protected const DialogResult resRetryConnecToServer = DialogResult.Retry;
		/// <summary>The loop state that runs the call again.</summary>
		protected const DialogResult resAbortNRetryConnecToserverMode = DialogResult.Retry;

		public byte[] SerializeObject(List<EntityPChild> rows)
		{
			return bll_Util.ObjectToByteArray(rows);
		}

		public EntityPChild GetNewInstance_EntityPChild()
		{
			return new EntityPChild();
		}

		public List<object> GetChildInstance(EntityPChild row)
		{
			return row.ChildEntityList;
		}

		/// <summary>Set by the client program when the 2A purchase data being saved are amendments; nothing in this source sets it.</summary>
		public static bool IsAmendment;
	}
}
