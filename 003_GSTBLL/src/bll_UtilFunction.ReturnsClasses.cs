using System;
using System.Windows.Forms;
using GSTDALC;

namespace GSTBLL
{
	/// <summary>The connection and dialog members the return, Sage and e-invoice business classes (GSTBLL.cs) call unqualified.</summary>
	public partial class bll_UtilFunction
	{
		/// <summary>Selects the client database on the server object before a call.</summary>
		public bool CheckAssesseeExitOnlineClientDB(string dbName)
		{
			return remoteClient.SelectDatabase(dbName);
		}

		public void DisConnectClientConnectionString(GetRemotClassObject client)
		{
			client.CloseConnection();
		}

		/// <summary>The server could not be reached: Abort, Retry or Ignore.</summary>
		public DialogResult messageHandling(bll_UtilFunction owner)
		{
			return owner.ConnectionErrFound();
		}

		public DialogResult FormHandleException(bll_UtilFunction owner, Exception ex, string caption)
		{
			return owner.ShowMessageError(ex, caption);
		}

		/// <summary>Leaves the application (the answer to a lost server was not to try again).</summary>
		public void Close()
		{
			ExitApplication();
		}
	}
}
