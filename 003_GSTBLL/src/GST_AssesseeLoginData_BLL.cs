/*
 * Stores and reads assessee login entries in the client database. The caller fills
 * DataEntGST_AssesseeLoginData, moves it into ObjEPC with
 * AddDataEntGST_AssesseeLoginData_ToObjEPC_Parent, links ObjEPC into lstEPC with
 * AddObjEPC_TolstEPC, and then calls Insert, which sends the whole list as one encoded payload.
 * Socket failures are retried at the user's request, and other errors end the call after a dialog.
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
	public partial class GST_AssesseeLoginData_BLL : bll_UtilFunction
	{
		private BrasatiaException.BrasatiaException ObjMe;

		private DialogResult result;

		/// <summary>
		/// Public, so callers can reach the entry being built. AddObjEPC_TolstEPC replaces it, so
		/// do not hold a reference to it across that call.
		/// </summary>
		public EntityPChild ObjEPC;

		private List<EntityPChild> lstEPC;

		public GST_AssesseeLoginData DataEntGST_AssesseeLoginData;

		public GST_AssesseeLoginData_BLL()
		{
			this.lstEPC = new List<EntityPChild>();
			this.ObjEPC = new EntityPChild();
			this.DataEntGST_AssesseeLoginData = new GST_AssesseeLoginData();
		}

		public void AddDataEntGST_AssesseeLoginData_ToObjEPC_Parent()
		{
			base.objUtilityFunctions.RevertRecord(this.ObjEPC, this.DataEntGST_AssesseeLoginData);
			this.DataEntGST_AssesseeLoginData = Data_GST_AssesseeLoginData.IntializeCurrentRecord();
		}

		public void AddObjEPC_TolstEPC()
		{
			base.objUtilityFunctions.GenerateRelationship(this.lstEPC, this.ObjEPC);
			this.ObjEPC = Gst_Common.EntityPChild;
		}

		/// <summary>
		/// Encodes every collected entry and inserts them together. The result is false if no
		/// attempt completes.
		/// </summary>
		public bool Insert(out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					byte[] numArray = bll_UtilFunction.objMasterDBEncrytpion.EncodeToByte(this.lstEPC);
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_GST_AssesseeLoginData.Insert(base.remoteClient, numArray, out webexception);
					// The list is emptied only after the data layer reports success. A failed or
					// retried insert sends the same entries again, and a later insert does not
					// resend entries already saved.
					if (flag)
					{
						this.lstEPC.Clear();
					}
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
					// Setting result before the dialog stops the while test from rerunning the
					// insert after an earlier Retry.
					result = DialogResult.None;
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(7245));
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public DataSet GetAssessLoginData(out BrasatiaException.BrasatiaException webexception)
		{
			// This placeholder is what the caller gets if no attempt completes.
			DataSet data = DataHelper.GetInstance().GetNullDataSet();
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					data = Data_GST_AssesseeLoginData.GetAssessLoginData(base.remoteClient, out webexception);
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
					result = DialogResult.None;
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(7245));
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return data;
		}
	}
}
