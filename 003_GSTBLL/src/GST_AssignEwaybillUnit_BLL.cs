/*
 * Assigns e-way bill units to users and reads those assignments back from the client database. The
 * caller fills assignedUnit, Add writes it into the current entry, and AddToList links that entry
 * into lstEPC. Insert then encodes the list, sends it and clears it on success. The second
 * GetUnitList overload differs from the first only in also passing assesseeId and
 * bussinessVerticalId, and GetAssignedDataByUserId reads one user's assignments. Every remote call
 * runs in a loop that repeats after a socket failure if the user asks.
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
	public partial class GST_AssignEwaybillUnit_BLL : bll_UtilFunction
	{
		private DialogResult result;

		/// <summary>
		/// The record the caller fills. Add hands the filled object to RevertRecord and then
		/// replaces this reference.
		/// </summary>
		public GST_AssignEwaybillUnit_ToUser assignedUnit;

		private List<EntityPChild> lstEPC;

		private EntityPChild objEntityPC;

		public GST_AssignEwaybillUnit_BLL()
		{
			this.lstEPC = new List<EntityPChild>();
			this.objEntityPC = new EntityPChild();
			this.assignedUnit = new GST_AssignEwaybillUnit_ToUser();
		}

		public void Add()
		{
			// Run this for each assignment before AddToList, because AddToList links objEntityPC
			// as it stands and then starts a new entry.
			base.objUtilityFunctions.RevertRecord(this.objEntityPC, this.assignedUnit);
			this.assignedUnit = Data_GST_AssignEwaybillUnit_ToUser.IntializeCurrentRecord();
		}

		public void AddToList() 
		{
			base.objUtilityFunctions.GenerateRelationship(this.lstEPC, this.objEntityPC);
			this.objEntityPC = Gst_Common.EntityPChild;
		}

		/// <summary>
		/// webexception is reset on every pass, so only the last attempt's error reaches the
		/// caller. The result stays false if no attempt completes.
		/// </summary>
		public bool Insert(out BrasatiaException.BrasatiaException webexception) 
		{
			bool flag = false;
			do
			{
				webexception = Ex.IntializeCurrentRecord();
				try
				{
					byte[] numArray = bll_UtilFunction.objMasterDBEncrytpion.EncodeToByte(this.lstEPC);
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_GST_AssignEwaybillUnit_ToUser.Insert(base.remoteClient, numArray, out webexception);
					// Cleared only when the insert reports success. On failure the entries stay,
					// so the next Insert sends them again.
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9885));
					result = DialogResult.None;
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public DataSet GetUnitList(long UserId, out BrasatiaException.BrasatiaException webexception)
		{
			// Starts as null, not a placeholder set, so the caller gets null when no attempt
			// completes.
			DataSet data = null;
			do
			{
				// Reset on each pass, so a retried call reports only the last attempt's error.
				webexception = Ex.IntializeCurrentRecord();
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					data = Data_GST_AssignEwaybillUnit_ToUser.GetUnitList(base.remoteClient, UserId, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9922));
					// Clearing result makes the while test false, so the loop exits after a single
					// error dialog.
					result = DialogResult.None;
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return data;
		}
		/// <summary>
		/// Same flow as the one-argument overload, with assesseeId and bussinessVerticalId passed
		/// on to the data layer and the same catalog message on failure.
		/// </summary>
		public DataSet GetUnitList(long UserId,long assesseeId, long bussinessVerticalId,out BrasatiaException.BrasatiaException webexception)
		{
			DataSet data = null;
			do
			{
				webexception = Ex.IntializeCurrentRecord();
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					data = Data_GST_AssignEwaybillUnit_ToUser.GetUnitList(base.remoteClient, UserId,assesseeId, bussinessVerticalId, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9922));
					result = DialogResult.None;
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return data;
		}

		public DataSet GetAssignedDataByUserId(long UserId, out BrasatiaException.BrasatiaException webexception) 
		{
			DataSet data = null;
			// Set once before the loop, unlike the GetUnitList overloads, which reset it on each
			// pass.
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					data = Data_GST_AssignEwaybillUnit_ToUser.GetAssignedDataByUserId(base.remoteClient, UserId, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9945));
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
