/*
 * Collects sale register report records, sends them, and lists invoices for a month through
 * SaleRegisterRepCalls. The caller sets a public Data* entity and calls the matching Add* method,
 * which passes it to SharedUtil.CloneFromTo with the current record or its child.
 * AddSaleRegisterRecord then appends that record to the list. InsertSaleRegister serializes the
 * list and sends it. Both remote methods repeat their connect, call and close steps while the user
 * answers Retry in an error dialog.
 */
using System;
using GSTEntity;
using GSTUtility;
using BrasatiaException;
using System.Windows.Forms;
using System.Data;
using System.Collections.Generic;
using GSTDALC;
using System.Net.Sockets;



namespace GSTBLL
{
	public partial class GST_SaleRegister_Rep_BLL : bll_UtilFunction
	{
		#region private_members

		private BrasatiaException.BrasatiaException oBrasatiaException;
		private DialogResult dlgResult;
		
		/// <summary>
		/// Accumulates appended records; nothing in this class clears it.
		/// </summary>
		List<EntityPChild> oEntityPChild_list = new List<EntityPChild>();
		private EntityPChild oEntityPChild = new EntityPChild();



		public GST_SaleRegisterMaster DataGST_SaleRegisterMaster = new GST_SaleRegisterMaster();
		public GST_ItemwiseSaleRegister DataGST_ItemwiseSaleRegister = new GST_ItemwiseSaleRegister();

		/// <summary>
		/// Report staging entities; each one is replaced with a new entity after its Add* call.
		/// </summary>
		public GST_SaleRegisterMaster_Rep Data_GST_SaleRegisterMaster_Rep = new GST_SaleRegisterMaster_Rep();
		public GST_ItemwiseSaleRegister_Rep Data_GST_ItemwiseSaleRegister_Rep = new GST_ItemwiseSaleRegister_Rep();
		#endregion
		#region public_methods



		public void AddGST_SaleRegisterMaster()
		{
		
			SharedUtil.CloneFromTo(oEntityPChild, DataGST_SaleRegisterMaster);
			DataGST_SaleRegisterMaster = GetNewEntity_GST_SaleRegisterMaster();
		}

		public void AddGST_ItemwiseSaleRegister()
		{
		
			SharedUtil.CloneFromTo(GetChildInstance(oEntityPChild), DataGST_ItemwiseSaleRegister);
			DataGST_ItemwiseSaleRegister = GetNewEntity_GST_ItemwiseSaleRegister();
		}

		public void AddGST_SaleRegisterMaster_Rep()
		{
		
			SharedUtil.CloneFromTo(oEntityPChild, Data_GST_SaleRegisterMaster_Rep);
			Data_GST_SaleRegisterMaster_Rep = GetNewEntity_GST_SaleRegisterMaster_Rep();
		}

		public void AddGST_ItemwiseSaleRegister_Rep()
		{
		
			SharedUtil.CloneFromTo(GetChildInstance(oEntityPChild), Data_GST_ItemwiseSaleRegister_Rep);
			Data_GST_ItemwiseSaleRegister_Rep = GetNewEntity_GST_ItemwiseSaleRegister_Rep();
		}

		public void AddSaleRegisterRecord()
		{
			// The reference is stored and then a new record is started, so later Add* calls cannot
			// change the appended entry.
			oEntityPChild_list.AddOnlyParent(oEntityPChild);
			oEntityPChild = GetNewInstance_EntityPChild();

		}




		/// <summary>
		/// Returns the live list, not a copy.
		/// </summary>
		public List<EntityPChild> getSaleRegisterRecord()
		{
			return oEntityPChild_list;
		}

		public bool InsertSaleRegister(out BrasatiaException.BrasatiaException webexception)
		{
			bool isExecuted = false;
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{
					// Always sends the serialized byte form, through a call named
					// InsertPurchaseRegister. The list is re-serialized on each retry.
					byte[] b = oEntityPChild_list.Serialize(); ;
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					isExecuted = SaleRegisterRepCalls.InsertPurchaseRegister(remoteClient, b, out webexception);

					ObjCommonDb.CloseConnection(remoteClient);
				}
				catch (SocketException)
				{
					dlgResult = ErrorUtility.ShowCommunicationErrorMessage(this);
					if (dlgResult == DialogResult.Retry) continue;
					else if (dlgResult == DialogResult.Abort) ErrorUtility.GracefulExitAfterServerCommunicationError(this);
					else ErrorUtility.GracefulExitAfterServerCommunicationErrorIgnore(this);
				}
				catch (Exception ex)
				{
					// Loops again only if ShowErrorMessage returns Retry. Otherwise isExecuted
					// stays false unless the call had already set it.
					dlgResult = ErrorUtility.ShowErrorMessage(this, ex, ExceptionsAt.PresentationLayer);
					continue;
				}
				break;
			}
			while (dlgResult == DialogResult.Retry);
			return isExecuted;
		}


		/// <summary>
		/// Returns the DataSet from GetList for the month, or the empty DataSet if the loop ends
		/// after an error.
		/// </summary>
		public DataSet GetInvoiceList(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
		{
			DataSet ds = new DataSet();
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					ds = SaleRegisterRepCalls.GetList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
					ObjCommonDb.CloseConnection(remoteClient);
				}
				catch (SocketException)
				{
					dlgResult = ErrorUtility.ShowCommunicationErrorMessage(this);
					if (dlgResult == DialogResult.Retry) continue;
					else if (dlgResult == DialogResult.Abort) ErrorUtility.GracefulExitAfterServerCommunicationError(this);
					else ErrorUtility.GracefulExitAfterServerCommunicationErrorIgnore(this);
				}
				catch (Exception ex)
				{
					dlgResult = ErrorUtility.ShowErrorMessage(this, ex, ExceptionsAt.PresentationLayer);
					continue;
				}
				break;
			}
			while (dlgResult == DialogResult.Retry);


			return ds;
		}
		#endregion
	}

}
