using System;
using System.Windows.Forms;
using GSTDALC;
using WebtelException;
using System.Net.Sockets;
using GSTUtility;
using GSTEntity;

namespace GSTBLL
{
	/// <summary>
	/// Base for the business classes. Each instance creates its own remote proxy and shares the
	/// static client names.
	/// </summary>
	public partial class bll_UtilFunction:IDisposable
	{
		DialogResult _dlgResult1;
		internal GetRemotClassObject remoteClient;
		private bool disposed;

		internal string primaryMessage="GST Instant Billing Software";

		string _strConnMessage="Server Connectivity Problem\r\n";
		string _strConnCaption="Server Connectivity Problem";
		MessageBoxButtons _MsgConnBtn= MessageBoxButtons.RetryCancel;
		MessageBoxIcon _MsgConnIcon=MessageBoxIcon.Warning;

		string _strExitErrorMessage="Are you sure you want to exit Application?";
		string _strExitErrorCaption="GST Instant Billing Software";
		MessageBoxButtons _MsgExitErrorBtn= MessageBoxButtons.YesNo;
		MessageBoxIcon _MsgExitErrorIcon=MessageBoxIcon.Information;

        public bll_UtilFunction()
		{
            remoteClient = new GSTDALC.GetRemotClassObject();
		}
		
        public static string ClientDBName="";
		public static string Client_org_Name="";
		/// <summary>
		/// Application.Exit closes the forms, and ExitThread then ends this thread's message loop.
		/// Diagnostics is closed in between.
		/// </summary>
		public void ExitApplication()
		{
			Application.Exit();
			Diagnostics.Close();
			Application.ExitThread();
		}
		
		public DialogResult ShowMessageSrvConn()
		{
			return MessageBox.Show (
				_strConnMessage,
				_strConnCaption,
				_MsgConnBtn,
				_MsgConnIcon );
		}
		public DialogResult ShowMessageSrvConn(string mMessage)
		{
			return MessageBox.Show (
				mMessage,
				_strConnCaption,
				_MsgConnBtn,
				_MsgConnIcon );
		}
		public DialogResult ShowMessageExit()
		{
			return MessageBox.Show (
				_strExitErrorMessage,
				_strExitErrorCaption,
				_MsgExitErrorBtn,
				_MsgExitErrorIcon );
		}
		public DialogResult ShowMessageError(System.Exception ex,string ErrorCaption)
		{
			string errorMessage=Instdebug.Exception_Header(ex).Trim();
			
			return MessageBox.Show (
				errorMessage,
				ErrorCaption,
				MessageBoxButtons.OK,
				MessageBoxIcon.Error );
		}

		protected virtual void Dispose(bool disposing)
		{
			// The disposed flag makes repeated Dispose calls do nothing. Diagnostics is closed
			// only on an explicit Dispose, never from a finalizer path.
			if(!this.disposed)
			{
				if(disposing)
				{
					Diagnostics.Close();
				}
			}
			this.disposed = true;
		}

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
		
	}
}
