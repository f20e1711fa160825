/*
 * Manages series master entries for an assessee, premise and financial year through
 * SeriesMasterCalls. The caller fills DataEnt_SeriesMaster and calls AddDataToMasterList_Company.
 * That method passes the entity to SharedUtil.CloneFromTo with the current record, appends the
 * record and starts fresh objects. Insert sends the serialized list and empties it only on
 * success. The fetch and delete methods each open the client database, make one call and close it.
 * Each remote call sits in a loop where the user's answer to an error dialog decides whether it
 * runs again.
 */
using System;
using GSTEntity;
using GSTUtility;
using BrasatiaException;
using System.Windows.Forms;
using System.Data;
using System.Collections;
using System.Collections.Generic;
using GSTDALC;
using System.Net.Sockets;


namespace GSTBLL
{
	public partial class GST_SeriesMaster_BLL : bll_UtilFunction
	{
		#region private_members

		/// <summary>
		/// Last error-dialog answer, read by the loop conditions. Each catch block sets it before
		/// continue reaches the test.
		/// </summary>
		private DialogResult dlgResult;
		
        /// <summary>
        /// Records waiting for Insert; they are cleared only after a successful insert.
        /// </summary>
        List<EntityPChild> oEntityPChild_list = new List<EntityPChild>();
        private EntityPChild oEntityPChild = new EntityPChild();

		/// <summary>
		/// Staging entity, created in the constructor and replaced after each
		/// AddDataToMasterList_Company call.
		/// </summary>
		public GST_SeriesMaster DataEnt_SeriesMaster;

		#endregion

		#region constructor

		public GST_SeriesMaster_BLL()
		{
			DataEnt_SeriesMaster = new GST_SeriesMaster();
		}

		#endregion

		#region public_methods

		/// <summary>
		/// Does the clone, append and reset in one step, where the sale register classes split them
		/// into separate calls. There is no child data here.
		/// </summary>
		public void AddDataToMasterList_Company()
		{
            SharedUtil.CloneFromTo(oEntityPChild, DataEnt_SeriesMaster);

            // Appended before oEntityPChild is replaced, so the list keeps this record and later
            // calls work on a new one.
            oEntityPChild_list.AddOnlyParent(oEntityPChild);
			DataEnt_SeriesMaster = GetNewEntity_GSTSeriesMaster();
			
			oEntityPChild = GetNewInstance_EntityPChild();

		}

		/// <summary>
		/// Sends all staged records in one request and returns the server's success flag.
		/// </summary>
		public bool Insert(out BrasatiaException.BrasatiaException webexception)
		{
			bool isExecuted = false;
			webexception = ErrorUtility.GetNewBrasatiaException();
            do
            {   
					try
					{
							// Serialized inside the loop, so a retry sends the list as it stands
							// at that moment.
							byte[] b = oEntityPChild_list.Serialize();
						ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                        isExecuted = SeriesMasterCalls.InsertSeriesMaster(remoteClient, b, out webexception);
						// The list is cleared only on success, so records the server rejects stay
						// for another attempt. For example, three staged records that fail to
						// insert are still three on the next Insert.
						if (isExecuted)
						{
							oEntityPChild_list.Clear();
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
						// Another pass happens only if ShowErrorMessage returns Retry.
						dlgResult = ErrorUtility.ShowErrorMessage(this, ex, ExceptionsAt.BusinessLayer);
						continue;
					}
				
				break;
			}
			while (dlgResult == DialogResult.Retry);
			return isExecuted;
		}
		/// <summary>
		/// Returns the series master rows for the year, or the empty DataSet if the loop ends after
		/// an error.
		/// </summary>
		public DataSet GetDataSeriesMaster(long assesseeId, long premiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
		{
			DataSet ds = new DataSet();
            webexception = ErrorUtility.GetNewBrasatiaException();
            do
            {
					try
					{
						ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                        ds = SeriesMasterCalls.GetDataSeriesMaster(remoteClient, assesseeId, premiseId, Fyear, out webexception);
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
		/// Deletes one entry by id within the assessee, premise and year. Returns false after an
		/// error exit.
		/// </summary>
		public bool DeleteSeriesMaster(long assesseeId, long premiseId, int id, int fYear, out BrasatiaException.BrasatiaException webexception)
		{
			bool isExecuted = false;
			webexception = ErrorUtility.GetNewBrasatiaException();
            do
            {
					try
					{
						ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                        isExecuted = SeriesMasterCalls.DeleteSeriesMaster(remoteClient, assesseeId, premiseId, id,fYear, out webexception);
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
			return isExecuted;
		}


        /// <summary>
        /// Passes the whole ArrayList of ids in one call. Its contents are not checked here, so an
        /// empty or null list is sent to the server as it is.
        /// </summary>
        public bool DeleteAllSeriesMaster(long assesseeId, long premiseId, int fYear, ArrayList itemIdForDelete, out BrasatiaException.BrasatiaException webexception)
        {
            bool isExecuted = false;
            webexception = ErrorUtility.GetNewBrasatiaException();
            do
            {
                try
                {
                    ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    isExecuted = SeriesMasterCalls.DeleteAllSeriesMaster(remoteClient, assesseeId, premiseId, fYear, itemIdForDelete, out webexception);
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
            return isExecuted;
        }

		/// <summary>
		/// Passes the caller's query strings to GetSeriesMasterByFileQuery unchanged and returns
		/// the resulting DataSet, or the empty one after an error exit.
		/// </summary>
		public DataSet GetSeriesMasterByFileQuery(string[] queries, out BrasatiaException.BrasatiaException webexception)
		{
			webexception = ErrorUtility.GetNewBrasatiaException();
			DataSet ds = new DataSet();
			do
			{
				try
				{
					ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    ds = SeriesMasterCalls.GetSeriesMasterByFileQuery(remoteClient, queries, out webexception);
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
