/*
 * Builds annual B2B and CDN statements as parent entries with child items and inserts them in one
 * call. AddParent or AddCDNParent writes a header into objEntityPC, and AddChild or AddCDNChild
 * hangs each item under it. AddToList links the finished entry into Lst and starts a new one. Both
 * kinds share the same entry and list, and both go through Data_GST_AnnualB2BSepMaster.Insert.
 */
using GSTEntity;
using Services;
using System;
using System.Collections.Generic;
using System.Net.Sockets;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
	public partial class GST_AnnualB2BSep_BLL : bll_UtilFunction
	{
		private BrasatiaException.BrasatiaException ObjMe;

		private DialogResult result;

		public List<EntityPChild> Lst;

		private EntityPChild objEntityPC;

		public GST_AnnualB2BSepMaster Data_Master;

		public GST_AnnualB2BSepItem Data_Item;

		public GST_AnnualCDNSepMaster Data_CDNMaster;
		public GST_AnnualCDNSepItem Data_CDNItem;

		public GST_AnnualB2BSep_BLL()
		{
			this.Lst = new List<EntityPChild>();
			this.objEntityPC = new EntityPChild();
			this.Data_Master = new GST_AnnualB2BSepMaster();
			this.Data_Item = new GST_AnnualB2BSepItem();

			this.Data_CDNMaster = new GST_AnnualCDNSepMaster();
			this.Data_CDNItem = new GST_AnnualCDNSepItem();
		}

		public void AddParent()
		{
			base.objUtilityFunctions.RevertRecord(this.objEntityPC, this.Data_Master);
			this.Data_Master = Data_GST_AnnualB2BSepMaster.IntializeCurrentRecord();
		}

		public void AddChild()
		{
			// The child slot comes from the current entry, so add the parent first. Items added
			// after AddToList attach to the next entry, not this one.
			base.objUtilityFunctions.RevertRecord(this.objEntityPC.AddChildRecord(), this.Data_Item);
			this.Data_Item = Data_GST_AnnualB2BSepItem.IntializeCurrentRecord();
		}

		public void AddCDNParent()
		{
			base.objUtilityFunctions.RevertRecord(this.objEntityPC, this.Data_CDNMaster);
			this.Data_CDNMaster = Data_GST_AnnualCDNSepMaster.IntializeCurrentRecord();
		}

		public void AddCDNChild()
		{
			base.objUtilityFunctions.RevertRecord(this.objEntityPC.AddChildRecord(), this.Data_CDNItem);
			this.Data_CDNItem = Data_GST_AnnualCDNSepItem.IntializeCurrentRecord();
		}

		public void AddToList() 
		{
			base.objUtilityFunctions.GenerateRelationship(this.Lst, this.objEntityPC);
			this.objEntityPC = Gst_Common.EntityPChild;
		}

		/// <summary>
		/// Sends everything gathered in Lst as one encoded payload. The result stays false if no
		/// attempt completes.
		/// </summary>
		public bool Insert_Data(out BrasatiaException.BrasatiaException webexception) 
		{
			bool flag = false;
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					byte[] numArray = bll_UtilFunction.objMasterDBEncrytpion.EncodeToByte(this.Lst);
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = Data_GST_AnnualB2BSepMaster.Insert(base.remoteClient, numArray, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(6788));
					// Clearing result makes the while test fail, so the loop ends after the error
					// is shown, even when an earlier pass chose Retry.
					result = DialogResult.None;
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}
	}
}
