/*
 * Reads, checks and updates API login master records in the client database, and collects new ones
 * to insert. The caller fills DataGst_apiloginmaster, AddGst_apiloginmaster writes it into the
 * entry being built, AddApiLoginMaster links that entry into lstEPC, and InsertApiLoginMaster
 * encodes the list and sends it in one call. Each remote method switches to
 * bll_UtilFunction.ClientDBName, calls one Data_Gst_ApiLoginMaster method over base.remoteClient
 * and closes the connection, all inside the same loop. In that loop a SocketException asks the
 * user whether to retry, and any other exception shows a catalog message and ends the loop.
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
	public partial class GST_APILOGINMASTER_BLL : bll_UtilFunction
	{
		private BrasatiaException.BrasatiaException ObjMe;

		/// <summary>
		/// Holds the user's last answer to the retry prompt, which each loop's while test reads. It
		/// is a field, so it keeps its value from one call to the next.
		/// </summary>
		private DialogResult result;

		/// <summary>
		/// Holds the entries linked by AddApiLoginMaster, which InsertApiLoginMaster encodes as one
		/// payload. Nothing in this file clears it, so entries stay in it after a successful
		/// insert.
		/// </summary>
		private List<EntityPChild> lstEPC;

		private EntityPChild objEntityPC;

		/// <summary>
		/// The record the caller fills. AddGst_apiloginmaster replaces this reference, so an object
		/// taken from the field before that call is no longer the current record.
		/// </summary>
		public Gst_ApiLoginMaster DataGst_apiloginmaster;

		public GST_APILOGINMASTER_BLL()
		{
			this.lstEPC = new List<EntityPChild>();
			this.objEntityPC = new EntityPChild();
			this.DataGst_apiloginmaster = new Gst_ApiLoginMaster();
		}
		
		public void AddGst_apiloginmaster()
		{
			// The filled record must reach RevertRecord before the field is reassigned on the next
			// line. Swapping the two steps would hand over the new, unfilled record instead.
			base.objUtilityFunctions.RevertRecord(this.objEntityPC, this.DataGst_apiloginmaster);
			this.DataGst_apiloginmaster = Data_Gst_ApiLoginMaster.IntializeCurrentRecord();
		}

		public void AddApiLoginMaster()
		{
			// Links the entry as it stands, then starts a new one from Gst_Common.EntityPChild. If
			// AddGst_apiloginmaster runs after this call instead of before it, its record lands in
			// the next entry.
			base.objUtilityFunctions.GenerateRelationship(this.lstEPC, this.objEntityPC);
			this.objEntityPC = Gst_Common.EntityPChild;
		}

		public List<EntityPChild> getapiloginmasterrecord()
        {
            // Returns the list itself, not a copy, so a caller's changes to it change what
            // InsertApiLoginMaster encodes.
            return lstEPC;
        }
		public bool IsExistUserName(string UserName, out BrasatiaException.BrasatiaException webexception)
		{
			// Starts as true, so when the lookup never completes (a declined retry or any other
			// exception), the name is reported as already existing.
			bool flag = true;
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_Gst_ApiLoginMaster.Is_Exist_UserName_Data(base.remoteClient, Ex.checkSQLInjectionData(UserName), out webexception);
					base.Close_Connection(base.remoteClient);
				}
				catch (SocketException)
				{
					// On a socket failure the user chooses. Retry keeps result as Retry, so the
					// while test runs the call again. Any other answer goes to
					// NetworkErrorHandler, and the while test then ends the loop.
					result = RetryPromptService.ShowRetryPrompt(this);
					if (result == DialogResult.Retry)
					{
						result = DialogResult.Retry;
					}
					else
					{
						NetworkErrorHandler.HandleNetworkError(this);
					}
					// continue jumps to the while test, not to the top of the loop, so result
					// alone decides whether the call runs again.
					continue;
				}
				catch (Exception Exception1)
				{
					// A non-socket exception shows the catalog message and breaks out with no
					// retry, and flag keeps its value.
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9492));
					break;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public bool InsertApiLoginMaster(out BrasatiaException.BrasatiaException webex)
		{
			bool flag = false;
			webex = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					// The list is encoded before the database switch. If encoding throws, the
					// general catch handles it and Insert is never called.
					byte[] numArray = bll_UtilFunction.objMasterDBEncrytpion.EncodeToByte(this.lstEPC);
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_Gst_ApiLoginMaster.Insert(base.remoteClient, numArray, out webex);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9523));
					break;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public DataSet GetApiLoginMasterlist(out BrasatiaException.BrasatiaException webexception)
		{
			// The caller gets this GetNullDataSet placeholder if no attempt completes.
			DataSet data = DataHelper.GetInstance().GetNullDataSet();
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					data = Data_Gst_ApiLoginMaster.GetApiLoginMaster(base.remoteClient, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9552));
					break;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return data;
		}

        public bool Update_user_pwd_Data(string username, string pwd, long ROWID, out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			// If the user declines a retry, the returned flag keeps its starting value of false.
			do
			{
				// Reset at the start of every pass, so after a retry only the last attempt's error
				// details reach the caller.
				webexception = Ex.IntializeCurrentRecord();
				try
				{
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_Gst_ApiLoginMaster.Update_User_Password(base.remoteClient, username, pwd, ROWID, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9595));
					break;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public bool Update_mobnoData(string mobno, long  ROWID, out BrasatiaException.BrasatiaException webexception)
		{
			// Starts false, so a declined retry or any other exception reports mobno as not
			// updated.
			bool flag = false;
			do
			{
				webexception = Ex.IntializeCurrentRecord();
				try
				{
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_Gst_ApiLoginMaster.Update_mobno_Data(base.remoteClient, mobno, ROWID, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9636));
					break;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public bool Update_EmailIDData(string EmailID, long ROWID, out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			do
			{
				webexception = Ex.IntializeCurrentRecord();
				try
				{
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_Gst_ApiLoginMaster.Update_EmailID_Data(base.remoteClient, EmailID, ROWID, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9677));
					break;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public bool update_cdkey_Data(string CDKEY, long ROWID, out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			do
			{
				webexception = Ex.IntializeCurrentRecord();
				try
				{
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_Gst_ApiLoginMaster.Update_cdkey_Data(base.remoteClient, CDKEY, ROWID, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9677));
					break;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public DataSet GetEWAYApiLoginMasterById(long AssesseeId, long PremiseId, long id, out BrasatiaException.BrasatiaException webexception)
		{
			// Like GetApiLoginMasterlist, this returns the GetNullDataSet placeholder when no
			// attempt completes.
			DataSet data = DataHelper.GetInstance().GetNullDataSet();
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					data = Data_Gst_ApiLoginMaster.GetEWAYApiLoginMasterById(base.remoteClient, AssesseeId, PremiseId, id, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9716));
					break;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return data;
		}
	}
}
