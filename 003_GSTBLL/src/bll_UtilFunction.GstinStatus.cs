using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace GSTBLL
{
	/// <summary>
	/// The payload helpers the GSTIN-status business class calls (and the socket-failure trace of the e-invoice note register, the connection and dialog idioms of the purchase note registers and the e-way bill classes) on bll_UtilFunction: the GSTIN list
	/// goes to the server as the byte[] of its distinct entries, and the bulk search comes back as a
	/// binary-serialized DataSet.
	/// </summary>
	public partial class bll_UtilFunction
	{
		public static byte[] RemoveDuplicatesAndConvertToString(List<string> gstins)
		{
			return bll_Util.ObjectToByteArray(gstins.Distinct().ToList());
		}

		public static DataSet ConvertDatatableToDataSet(byte[] payload)
		{
			return Multiplicites.GetDataSetFromByte(payload);
		}

		/// <summary>Records a lost-server failure in the trace before the retry prompt.</summary>
		public void InvokeSocketException(System.Net.Sockets.SocketException ex)
		{
			Diagnostics.Write(GetType().Name + ": " + Instdebug.Exception_Header(ex));
		}

		/// <summary>Selects the client database on this object's server object; the purchase note registers call it as EnCrypt.ConnetionStringEncrypt(dbName).</summary>
		protected bll_UtilFunction EnCrypt
		{
			get { return this; }
		}

		public bool ConnetionStringEncrypt(string dbName)
		{
			return remoteClient.SelectDatabase(dbName);
		}

		/// <summary>The lost-server prompt of the purchase note registers: Retry runs the call again.</summary>
		public DialogResult ExceptionConnectingServer()
		{
			return ShowMessageSrvConn();
		}

		/// <summary>Ends the failed call's unit of work on the server object before the loop decides whether to retry.</summary>
		public void CloseTransactionAndConnection(bll_UtilFunction owner)
		{
			owner.remoteClient.CloseConnection();
		}

		public DialogResult ExceptionOccoured(bll_UtilFunction owner, Exception ex, string caption)
		{
			return owner.ShowMessageError(ex, caption);
		}

		/// <summary>Selects the client database on the server object before an e-way bill call.</summary>
		public bool ResetPool(GSTDALC.GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}

		/// <summary>Ends an e-way bill call on the server object.</summary>
		public void ToggleConnections(GSTDALC.GetRemotClassObject client)
		{
			client.CloseConnection();
		}
	}
}
