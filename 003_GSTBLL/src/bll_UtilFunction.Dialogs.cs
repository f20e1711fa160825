using System;
using System.Windows.Forms;

namespace GSTBLL
{
	/// <summary>
	/// The shared dialogs of the retry loops in the business classes, called with the business
	/// object itself: a lost server answers Yes (try again) or No (leave the application).
	/// </summary>
	public partial class bll_UtilFunction
	{
		public static DialogResult ErrorForServerNotRunning(bll_UtilFunction owner)
		{
			return MessageBox.Show(owner._strConnMessage, owner._strConnCaption, MessageBoxButtons.YesNo, owner._MsgConnIcon);
		}

		public static void ExitToApplication(bll_UtilFunction owner)
		{
			owner.ExitApplication();
		}

		public static DialogResult ShowMessageNew(bll_UtilFunction owner, Exception ex, string message)
		{
			return MessageBox.Show(message + Environment.NewLine + Instdebug.Exception_Header(ex).Trim(), owner.primaryMessage, MessageBoxButtons.OK, MessageBoxIcon.Error);
		}
			DialogResult _lastConnectionAnswer;

		/// <summary>The server could not be reached: Abort gives up the call, Retry tries again, Ignore leaves.</summary>
		public DialogResult ConnectionErrFound()
		{
			_lastConnectionAnswer = MessageBox.Show(_strConnMessage, _strConnCaption, MessageBoxButtons.AbortRetryIgnore, _MsgConnIcon);
			return _lastConnectionAnswer;
		}

		/// <summary>Ends the application unless the user's last answer to the lost server was Retry.</summary>
		public void StopPrg()
		{
			if (_lastConnectionAnswer != DialogResult.Retry)
				ExitApplication();
		}

		public DialogResult ReportErr(Exception ex, string errorCode)
		{
			return ShowMessageError(ex, primaryMessage + " " + errorCode);
		}
			/// <summary>The server could not be reached: Yes tries again, No leaves the application.</summary>
		public DialogResult MessageConnectionLost()
		{
			return ErrorForServerNotRunning(this);
		}

		/// <summary>The server could not be reached: Yes tries again, No leaves the application.</summary>
		public DialogResult ShowHISTABETPlusExceptionMSG()
		{
			return ErrorForServerNotRunning(this);
		}

		/// <summary>The server could not be reached: OK gives up this call, Cancel leaves the application.</summary>
		public DialogResult Communication_Error_Exit()
		{
			return MessageBox.Show(_strConnMessage, _strConnCaption, MessageBoxButtons.OKCancel, _MsgConnIcon);
		}

		public void CloseConnectionForm()
		{
			ExitApplication();
		}

		public void HandleSocketException()
		{
			ExitApplication();
		}

		public void Communication_Error_Retry()
		{
			ExitApplication();
		}

		public DialogResult MessageException(Exception ex, string caption)
		{
			return ShowMessageError(ex, caption);
		}

		/// <summary>Shows the error; OK runs the call again, Cancel gives it up.</summary>
		public DialogResult Standard_Exception_Exit_Retry(Exception ex, string message)
		{
			return MessageBox.Show(message + Environment.NewLine + Instdebug.Exception_Header(ex).Trim(), primaryMessage, MessageBoxButtons.OKCancel, MessageBoxIcon.Error);
		}

		/// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
		public string Get_Local_Resource(int id)
		{
			throw new NotSupportedException("Get_Local_Resource: the encoded resource table is not part of this source.");
		}
			/// <summary>The server could not be reached: Yes leaves the application, No tries again.</summary>
		public DialogResult GetGetDialogResult(bll_UtilFunction owner)
		{
			return MessageBox.Show(owner._strConnMessage + owner._strExitErrorMessage, owner._strConnCaption, MessageBoxButtons.YesNo, owner._MsgConnIcon);
		}

		public void CloseWindow(bll_UtilFunction owner)
		{
			owner.ExitApplication();
		}
			public DialogResult ExceptionHandlerMethod(bll_UtilFunction owner, Exception ex, string caption)
		{
			return owner.ShowMessageError(ex, caption);
		}

		/// <summary>The caption of this business object's error messages: its class name.</summary>
		public string Exceptionstr
		{
			get { return GetType().Name; }
		}
			/// <summary>The server could not be reached: Retry tries again, Cancel gives up the call.</summary>
		public DialogResult errorhandler()
		{
			return ShowMessageSrvConn();
		}

		/// <summary>The retry loop decides whether the call runs again; nothing is left to do here.</summary>
		public void eventhandler()
		{
		}

		public DialogResult Execption(Exception ex, string caption)
		{
			return ShowMessageError(ex, caption);
		}
			/// <summary>The server could not be reached: Retry tries again, Cancel gives up the call.</summary>
		public DialogResult ShowSocketError()
		{
			return ShowMessageSrvConn();
		}

		public void HandleNetworkError()
		{
			ExitApplication();
		}

		public DialogResult ShowException(Exception ex, string caption)
		{
			return ShowMessageError(ex, caption);
		}
			/// <summary>The caption of this business object's error messages: its class name.</summary>
		public string consException
		{
			get { return GetType().Name; }
		}
			/// <summary>The server could not be reached: Abort gives up, Retry tries again, Ignore returns at once.</summary>
		public DialogResult routine_Ask(bll_UtilFunction owner)
		{
			return owner.ConnectionErrFound();
		}

		public void routine_Log(bll_UtilFunction owner)
		{
			Diagnostics.Write(owner.GetType().Name + ": the server could not be reached.");
		}

		public DialogResult routine_AddException(bll_UtilFunction owner, Exception ex, string caption)
		{
			return owner.ShowMessageError(ex, caption);
		}
	}
}
