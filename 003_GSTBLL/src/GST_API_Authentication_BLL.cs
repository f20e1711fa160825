/*
 * Collects API authentication records into API_AuthenticationList, sends them to the client
 * database as one encoded payload, and reads them back by assessee, premise, GSTIN and user. The
 * caller fills DataAPI_Authentication, then calls AddAPI_Authentication to write it into the
 * current entry and AddAPI_AuthenticationRecord to link that entry into the list, in that order.
 * Both remote calls retry socket failures when the user asks, and stop after any other error.
 */
using GSTEntity;
using Services;
using System;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
	public partial class GST_API_Authentication_BLL : bll_UtilFunction
	{
		private BrasatiaException.BrasatiaException ObjMe;

		private DialogResult result;

		/// <summary>
		/// Public, so callers can add or read entries directly. The insert encodes whatever the
		/// list holds at that moment, and nothing in this file clears it.
		/// </summary>
		public List<EntityPChild> API_AuthenticationList;

		private EntityPChild objEntityPC;

		public GST_API_Authentication DataAPI_Authentication;

		public GST_API_Authentication_BLL()
		{
			this.API_AuthenticationList = new List<EntityPChild>();
			this.objEntityPC = new EntityPChild();
			this.DataAPI_Authentication = new GST_API_Authentication();
		}

		public void AddAPI_Authentication()
		{
			base.objUtilityFunctions.RevertRecord(this.objEntityPC, this.DataAPI_Authentication);
			this.DataAPI_Authentication = Data_GST_API_Authentication.IntializeCurrentRecord();
		}

		public void AddAPI_AuthenticationRecord()
		{
			base.objUtilityFunctions.GenerateRelationship(this.API_AuthenticationList, this.objEntityPC);
			this.objEntityPC = Gst_Common.EntityPChild;
		}

		/// <summary>
		/// Encodes the whole list as one payload and inserts it. The result stays false if no
		/// attempt completes.
		/// </summary>
		public bool InsertAPI_AuthenticationRegister(out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					byte[] numArray = bll_UtilFunction.objMasterDBEncrytpion.EncodeToByte(this.API_AuthenticationList);
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_GST_API_Authentication.Insert(base.remoteClient, numArray, out webexception);
					base.Close_Connection(base.remoteClient);
				}
				catch (SocketException)
				{
					result = RetryPromptService.ShowRetryPrompt(this);
					if (result == DialogResult.Retry)
					{
						result = DialogResult.Retry;
					}
					else
					{
						NetworkErrorHandler.HandleNetworkError(this);
					}
					continue;
				}
				catch (Exception Exception1)
				{
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9767));
					// result must be cleared before continue. Suppose the first pass fails on the
					// socket and the user picks Retry, and the second pass then throws something
					// else. Without this reset, result is still Retry, so continue would reach the
					// while test and run the insert a third time after the error dialog.
					result = DialogResult.None;
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public DataSet GetData_API_Authentication(long AssesseeID, long PremiseID, string GSTIN, string UserID, out BrasatiaException.BrasatiaException webexception)
		{
			// Returned unchanged if no attempt completes.
			DataSet data = DataHelper.GetInstance().GetNullDataSet();
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					data = Data_GST_API_Authentication.GetData_API_Authentication(base.remoteClient, AssesseeID, PremiseID, GSTIN, UserID, out webexception);
					base.Close_Connection(base.remoteClient);
				}
				catch (SocketException)
				{
					result = RetryPromptService.ShowRetryPrompt(this);
					if (result == DialogResult.Retry)
					{
						result = DialogResult.Retry;
					}
					else
					{
						NetworkErrorHandler.HandleNetworkError(this);
					}
					continue;
				}
				catch (Exception Exception1)
				{
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9832));
					result = DialogResult.None;
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return data;
		}
	}
}
