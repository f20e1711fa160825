/*
 * Saves auditor records and premise-auditor mappings to the client database and reads them back.
 * AddData and AddPremiseAuditorMapping each write their record into the current entry, link it
 * into Lst and start a new entry in one step, so each added record becomes its own entry.
 * InsertData sends the mixed list through Data_GST_AuditorMaster.InsertData as one encoded
 * payload. Reads and the insert retry socket failures at the user's request and stop after any
 * other error.
 */
using GSTEntity;
using GSTUtility;
using Services;
using System;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
	public class GST_AuditorMaster_BLL : bll_UtilFunction
	{
		private BrasatiaException.BrasatiaException ObjMe;

		private DialogResult result;

		public GST_AuditorMaster Data_GST_AuditorMaster;

		public GST_PremiseAuditorMapping Data_GST_PremiseAuditorMapping;

		/// <summary>
		/// Public, and holds auditor and mapping entries in the order they were added. Nothing in
		/// this file clears it after InsertData.
		/// </summary>
		public List<EntityPChild> Lst;

		private EntityPChild objEntityPC;
 
		public GST_AuditorMaster_BLL()
		{
			this.Lst = new List<EntityPChild>();
			this.objEntityPC = new EntityPChild();
			this.Data_GST_AuditorMaster = new GST_AuditorMaster();
			this.Data_GST_PremiseAuditorMapping = new GST_PremiseAuditorMapping();
		}

		public void AddData()
		{
			// Writes, links and resets in one call. The auditor record must be filled before this
			// call, because the field is replaced right after RevertRecord.
			base.objUtilityFunctions.RevertRecord(this.objEntityPC, this.Data_GST_AuditorMaster);
			this.Data_GST_AuditorMaster = GSTDALC.Data_GST_AuditorMaster.IntializeCurrentRecord();
			base.objUtilityFunctions.GenerateRelationship(this.Lst, this.objEntityPC);
			this.objEntityPC = Gst_Common.EntityPChild;
		}

		public void AddPremiseAuditorMapping()
		{
			// Same sequence as AddData, with the mapping record in place of the auditor record.
			base.objUtilityFunctions.RevertRecord(this.objEntityPC, this.Data_GST_PremiseAuditorMapping);
			this.Data_GST_PremiseAuditorMapping = GSTDALC.Data_GST_PremiseAuditorMapping.IntializeCurrentRecord();
			base.objUtilityFunctions.GenerateRelationship(this.Lst, this.objEntityPC);
			this.objEntityPC = Gst_Common.EntityPChild;
		}

		/// <summary>
		/// The mixed list of auditors and mappings is encoded and sent in one call. The result
		/// stays false if no attempt completes.
		/// </summary>
		public bool InsertData(out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					// The list is encoded before the database switch, so an encoding exception
					// ends the call through the general catch and nothing is sent.
					byte[] numArray = bll_UtilFunction.objMasterDBEncrytpion.EncodeToByte(this.Lst);
					base.Change_Database(bll_UtilFunction.ClientDBName);
					flag = GSTDALC.Data_GST_AuditorMaster.InsertData(base.remoteClient, numArray, out webexception);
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
					// Clearing result before continue makes the while test fail, so an earlier
					// Retry answer cannot rerun the insert after this error.
					result = DialogResult.None;
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return flag;
		}

		public DataSet GetData(out BrasatiaException.BrasatiaException webexception)
		{
			// Returned unchanged if no attempt completes.
			DataSet data = DataHelper.GetInstance().GetNullDataSet();
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					data = GSTDALC.Data_GST_AuditorMaster.GetData(base.remoteClient, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(2858));
					result = DialogResult.None;
					continue;
				}
				break;
			}
			while (result == DialogResult.Retry);
			return data;
		}

		public DataSet GetPremiseAuditorData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
		{
			DataSet data = DataHelper.GetInstance().GetNullDataSet();
			webexception = Ex.IntializeCurrentRecord();
			do
			{
				try
				{
					bool flag = base.Change_Database(bll_UtilFunction.ClientDBName);
					// Fyear and objFormType are passed straight through along with the assessee
					// and premise ids.
					data = GSTDALC.Data_GST_PremiseAuditorMapping.GetPremiseAuditorData(base.remoteClient, AssesseeId, PremiseId, Fyear,objFormType, out webexception);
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
					ExceptionDialog.ShowException(this, Exception1, MessageCatalog.GetMessage(9992));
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
