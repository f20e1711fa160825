/*
 * Collects GST sale register records and exchanges them with the server through
 * SaleRegisterEldabexCalls. The caller fills a public Data* entity and calls the matching Add*
 * method. That method passes the entity to SharedUtil.CloneFromTo together with the current record
 * (or its child from GetChildInstance), then swaps in a fresh entity. AddSaleRegisterRecord or
 * AddSaleRegisterRecord_1A appends the record to the shared list, and InsertSaleRegister sends the
 * list. The other methods each open the client database, make one request and close it. Each call
 * runs in a loop where the user's answer to an error dialog decides whether it repeats.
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
using System.IO;
using System.Configuration;
using System.Runtime.Serialization.Formatters.Binary;



namespace GSTBLL
{
	public partial class GST_SaleRegisterMaster_ELDABEX_BLL : bll_UtilFunction
	{
		#region private_members

		private BrasatiaException.BrasatiaException oBrasatiaException;
		/// <summary>
		/// Holds the last answer from an error dialog and is read by every loop condition below. A
		/// catch block always sets it before continue reaches that test, so a value left over from
		/// an earlier call has no effect.
		/// </summary>
		private DialogResult dlgResult;
		
		/// <summary>
		/// Records appended by AddSaleRegisterRecord or AddSaleRegisterRecord_1A accumulate here
		/// until InsertSaleRegister sends them. Nothing in this class removes them.
		/// </summary>
		List<EntityPChild> oEntityPChild_list = new List<EntityPChild>();
		/// <summary>
		/// The record being built now. Every Add* method works on it or on its child, so all master
		/// and item entities for one record must be added before the record is appended.
		/// </summary>
		private EntityPChild oEntityPChild = new EntityPChild();

		/// <summary>
		/// Staging entities for the _1A path. The caller sets their properties, then calls
		/// AddGST_SaleRegisterMaster_1A or AddGST_ItemwiseSaleRegister_1A. After that call the
		/// field refers to a new entity.
		/// </summary>
		public GST_SaleRegisterMaster_ELDABEX DataGST_SaleRegisterMaster_1A = new GST_SaleRegisterMaster_ELDABEX();
		public GST_ItemwiseSaleRegister_ELDABEX DataGST_ItemwiseSaleRegister_1A = new GST_ItemwiseSaleRegister_ELDABEX();

		/// <summary>
		/// Same staging pattern for the plain master and itemwise entities.
		/// </summary>
		public GST_SaleRegisterMaster DataGST_SaleRegisterMaster = new GST_SaleRegisterMaster();
		public GST_ItemwiseSaleRegister DataGST_ItemwiseSaleRegister = new GST_ItemwiseSaleRegister();

		/// <summary>
		/// Same staging pattern for the Dump entities.
		/// </summary>
		public GST_SaleRegisterMasterDump DataGST_SaleRegisterMasterDump = new GST_SaleRegisterMasterDump();
		public GST_ItemwiseSaleRegisterDump DataGST_ItemwiseSaleRegisterDump = new GST_ItemwiseSaleRegisterDump();

		#endregion
		#region public_methods

		public void AddGST_SaleRegisterMaster_1A()
		{
		
			// Master-level entities are paired with the parent record itself, while the itemwise
			// methods pair theirs with GetChildInstance(oEntityPChild).
			SharedUtil.CloneFromTo(oEntityPChild, DataGST_SaleRegisterMaster_1A);
			// The field now refers to a new entity, so the caller must set its properties again
			// for the next record.
			DataGST_SaleRegisterMaster_1A = GetNewEntity_GST_SaleRegisterMaster_ELDABEX();
		}

		public void AddGST_ItemwiseSaleRegister_1A()
		{
		
			// Item data staged here goes with whichever parent is current until
			// AddSaleRegisterRecord_1A replaces it.
			SharedUtil.CloneFromTo(GetChildInstance(oEntityPChild), DataGST_ItemwiseSaleRegister_1A);
			DataGST_ItemwiseSaleRegister_1A = GetNewEntity_GST_ItemwiseSaleRegister_ELDABEX();
		}

		public void AddSaleRegisterRecord_1A()
		{
			// The reference is appended first and oEntityPChild is replaced afterwards, so later
			// Add* calls act on the new record and cannot change the appended entry.
			oEntityPChild_list.AddOnlyParent(oEntityPChild);
			oEntityPChild = GetNewInstance_EntityPChild();

		}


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


		public void AddGST_SaleRegisterMasterDump()
		{
		
			SharedUtil.CloneFromTo(oEntityPChild, DataGST_SaleRegisterMasterDump);
			DataGST_SaleRegisterMasterDump = GetNewEntity_GST_SaleRegisterMasterDump();
		}

		public void AddGST_ItemwiseSaleRegisterDump()
		{
		
			SharedUtil.CloneFromTo(GetChildInstance(oEntityPChild), DataGST_ItemwiseSaleRegisterDump);
			DataGST_ItemwiseSaleRegisterDump = GetNewEntity_GST_ItemwiseSaleRegisterDump();
		}

		public void AddSaleRegisterRecord()
		{
			// Same as AddSaleRegisterRecord_1A. Both paths append to one list, so _1A and plain
			// records can go out in the same insert.
			oEntityPChild_list.AddOnlyParent(oEntityPChild);
			oEntityPChild = GetNewInstance_EntityPChild();

		}


		/// <summary>
		/// Returns the list object itself, not a copy, so changes the caller makes to it show up in
		/// what InsertSaleRegister sends.
		/// </summary>
		public List<EntityPChild> getSaleRegisterRecord()
		{
			return oEntityPChild_list;
		}


		/// <summary>
		/// Fetches the month's data for one assessee and premise. On a SocketException, a Retry
		/// answer repeats the whole connect, call and close sequence. Abort or any other answer
		/// calls a graceful-exit helper, and if that returns, break ends the loop and the empty
		/// DataSet created below is returned.
		/// </summary>
		public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
		{
			DataSet ds = new DataSet();
			// Assigned before the loop so the out parameter has a value even when the remote call
			// throws before setting it.
			webexception = ErrorUtility.GetNewBrasatiaException();
			// In a do-while, continue jumps straight to the while test. For example, after one
			// SocketException answered with Retry the body runs a second time. After a successful
			// call, break leaves the loop without checking dlgResult.
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					ds = SaleRegisterEldabexCalls.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
					// The general handler loops again only if ShowErrorMessage returned Retry. Any
					// other answer lets continue reach a false condition, and ds is returned as it
					// stands.
					dlgResult = ErrorUtility.ShowErrorMessage(this, ex, ExceptionsAt.PresentationLayer);
					continue;
				}
				break;
			}
			while (dlgResult == DialogResult.Retry);


			return ds;
		}


		/// <summary>
		/// Sends all accumulated records in one request and returns the server's success flag, or
		/// false if the loop ends after an error.
		/// </summary>
		public bool InsertSaleRegister(out BrasatiaException.BrasatiaException webexception)
		{
			bool isExecuted = false;
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{

					// The AppSettings value stored under ConstVariable.setForDevMode, checked by
					// SharedUtil.IsTestFY, decides whether the list object itself or its
					// serialized bytes are sent. Each form goes to its own InsertSaleRegister
					// overload.
					if (SharedUtil.IsTestFY(ConfigurationSettings.AppSettings[ConstVariable.setForDevMode]))
					{

						ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
						isExecuted = SaleRegisterEldabexCalls.InsertSaleRegister(remoteClient, oEntityPChild_list, out webexception);

					}
					else
					{
						// Serialization runs inside the loop, so each retry re-serializes the list
						// as it is at that moment.
						byte[] b = oEntityPChild_list.Serialize(); ;
						ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
						isExecuted = SaleRegisterEldabexCalls.InsertSaleRegister(remoteClient, b, out webexception);

					}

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
					dlgResult = ErrorUtility.ShowErrorMessage(this, ex, ExceptionsAt.BusinessLayer);
					continue;
				}
				break;
			}
			while (dlgResult == DialogResult.Retry);
			// The records stay in the list after a successful insert, so a second call sends them
			// again.
			return isExecuted;
		}

		/// <summary>
		/// Gets the month's data as bytes from GetDataForUpdate and rebuilds a DataSet from them
		/// with BinaryFormatter. If the bytes do not hold a binary-serialized DataSet, Deserialize
		/// or the cast throws and the general handler shows the error.
		/// </summary>
		public DataSet GetDataForComparison(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
		{
			DataSet ds = new DataSet();
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					// The stream wraps the returned byte array directly.
					MemoryStream stream = new MemoryStream(SaleRegisterEldabexCalls.GetDataForUpdate(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception));
					try
					{
						ds = (DataSet)new BinaryFormatter().Deserialize(stream);

					}
					finally
					{
						// Closing in finally releases the stream even when deserialization throws;
						// the exception still reaches the handlers below.
						if (stream != null) stream.Close();
					}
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
					dlgResult = ErrorUtility.ShowErrorMessage(this, ex, ExceptionsAt.BusinessLayer);
					continue;
				}
				break;
			}
			while (dlgResult == DialogResult.Retry);
			return ds;
		}


		/// <summary>
		/// Same connect, call, close and retry pattern, returning the DataSet from
		/// GetDataForRollBack.
		/// </summary>
		public DataSet GetDataForRollBack(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
		{
			DataSet ds = new DataSet();
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					ds = SaleRegisterEldabexCalls.GetDataForRollBack(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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

		/// <summary>
		/// Returns the flag from GetGSTR1ARecord for the month. False also comes back when the loop
		/// ends after an error, so the return value alone does not tell the two apart.
		/// </summary>
		public bool CheckIfGSTR1AExists(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					flag = SaleRegisterEldabexCalls.GetGSTR1ARecord(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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


			return flag;
		}
		/// <summary>
		/// Looks up data for a single Id using the same sequence and retry handling.
		/// </summary>
		public DataSet GetDataById(long Id, out BrasatiaException.BrasatiaException webexception)
		{
			DataSet ds = new DataSet();
			webexception = ErrorUtility.GetNewBrasatiaException();

			do
			{
				try
				{

					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					ds = SaleRegisterEldabexCalls.GetDataById(remoteClient, Id, out webexception);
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


		/// <summary>
		/// Returns the flag from GetPendingActionsFlag for the month. Takes long ids where the
		/// methods above take double.
		/// </summary>
		public bool IfPendingActionsFound(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					flag = SaleRegisterEldabexCalls.GetPendingActionsFlag(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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


			return flag;
		}


		/// <summary>
		/// Same check through GetPendingActionsFlagQty, except MonthId is a string here and is
		/// passed on unchanged.
		/// </summary>
		public bool IfPendingActionsFoundQrty(long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					flag = SaleRegisterEldabexCalls.GetPendingActionsFlagQty(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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


			return flag;
		}


		/// <summary>
		/// Returns the flag from IfActionsTakenin1A for the month, with false after an error exit
		/// as in the other checks.
		/// </summary>
		public bool IfActionsTakenin1A(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
		{
			bool flag = false;
			webexception = ErrorUtility.GetNewBrasatiaException();
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
					flag = SaleRegisterEldabexCalls.IfActionsTakenin1A(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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


			return flag;
		}

		#endregion
	}

}
