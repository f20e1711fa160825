/*
 * Wraps the premise calls in DALC_GST_PrmissMaster. Each method runs the same steps: call
 * DALCConnection.ConnectionStatus with remoteClient and ClientDBName, make one data-layer call,
 * close the connection, and return the DataSet, bool or count along with the BrasatiaException the
 * data layer fills. Every data-layer method except GetDataYearly runs these steps in a do-while
 * loop. The loop repeats only when a SocketException is caught and the user answers Retry at the
 * connection prompt. Any other exception shows a message and returns the result's starting value.
 * For saving, callers fill DataEnt_PremiseMaster, call AddDataToMasterList_Premise once per
 * premise, then call Insert or Update, which send the whole queue as one byte array.
 */
using GSTDALC;
using GSTEntity;
using GSTUtility;
using System;
using System.Data;
using System.Net.Sockets;
using System.Windows.Forms;
using System.Collections.Generic;


namespace GSTBLL
{
	using BrasatiaException;

	public partial class GST_PremiseMaster_BLL : bll_UtilFunction
	{
		/// <summary>
		/// Each method below declares an out parameter with this same name, so inside those methods
		/// the name means the parameter, not this field.
		/// </summary>
		BrasatiaException webexception = null;
		/// <summary>
		/// This holds the last answer to the connection prompt and is shared by all methods of this
		/// instance. The retry loops test it only after a socket error. Any other exception ends
		/// the loop at once, whatever value a previous prompt left here.
		/// </summary>
		DialogResult res;
        /// <summary>
        /// Queue of premise entries that Insert and Update serialize and send.
        /// AddDataToMasterList_Premise adds to it, and neither Insert nor Update clears it
        /// afterwards. So every entry added on this instance is part of each later Insert or
        /// Update.
        /// </summary>
        List<EntityPChild> DataList_PremisemasterPchild = new List<EntityPChild>();
        /// <summary>
        /// Public working entity that callers fill before calling AddDataToMasterList_Premise. That
        /// method replaces it with a new instance after each add, so a reference a caller kept from
        /// before the add no longer points at the current entity.
        /// </summary>
        public GST_PremiseMaster DataEnt_PremiseMaster = null;
        /// <summary>
        /// Child entity paired with DataEnt_PremiseMaster. It is the object that actually goes into
        /// the list, and it is replaced together with the master entity after each add.
        /// </summary>
        EntityPChild DataEnt_PremiseMaster_Child = null;

        /// <summary>
        /// Creates the first pair of working entities, so DataEnt_PremiseMaster is non-null as soon
        /// as the object exists and callers can fill it at once.
        /// </summary>
        public GST_PremiseMaster_BLL()
		{
            DataEnt_PremiseMaster = new GST_PremiseMaster();
            DataEnt_PremiseMaster_Child = new EntityPChild();
		}

        /// <summary>
        /// Fetches the yearly view for one assessee and one premise in a single attempt, with no
        /// retry prompt. Any exception, a socket error included, shows a message, and the method
        /// returns the DataSet created at the start. That DataSet is empty rather than null, so
        /// callers of this method get an empty set where the looping methods return null.
        /// </summary>
        public DataSet GetDataYearly(long Aseesseeid, long Premiseid, out BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // The out parameter is set before the try so it is definitely assigned on every path,
            // as C# requires, even when the data-layer call throws before writing to it.
            webexception = new BrasatiaException();

            try
            {

                bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                ds = DALC_GST_PrmissMaster.SP_GST_GetPremiseYearView(remoteClient, Aseesseeid, Premiseid, out webexception);
                DALCConnection.CloseConnection(remoteClient);
            }
            catch (Exception ex)
            {
                // After the message the method falls through to the return, handing back whatever
                // ds holds at that point.
                DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(64));
            }
            return ds;
        }

        /// <summary>
        /// Sends the flag and the enable date, both as strings passed on unchanged, for one
        /// business vertical id, and returns the data layer's bool. false comes back both when the
        /// data layer returns false and when an error ends the loop without a successful retry.
        /// </summary>
        public bool UpdateAPIFlag(long BusinessVerticalId, string APIFlag, string APIENABLEDATE, out BrasatiaException webexception)
        {
            bool result = false;
            // In a do-while loop, continue jumps straight to the while test. So the socket catch
            // block ends the loop unless res holds Retry, and the other catch block always ends it.
            do
            {
                // A fresh out object is made on each attempt, so a retried attempt starts from a
                // new instance. Setting it here also makes the out parameter definitely assigned
                // before the call that may throw.
                webexception = new BrasatiaException();
                try
                {

                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_UpdateAPIFlag(remoteClient, BusinessVerticalId, APIFlag, APIENABLEDATE, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    // Worked trace: the first attempt throws SocketException and the prompt
                    // returns Retry, so the error is logged, continue goes to the while test, and
                    // the body runs again. If the prompt returns Cancel instead, res becomes Abort
                    // and the loop ends with result still false.
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    // Cancel is stored as Abort. Either value ends the loop, because only Retry
                    // repeats it. The log call in the else branch runs for every other answer,
                    // Retry included.
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    // Errors other than socket errors get a message box and end the call; they are
                    // never retried.
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(113));
                    break;
                }
                // This break is reached only after an attempt that finished normally, so a success
                // leaves the loop even when res still holds Retry from an earlier prompt.
                break;
            } while (res == DialogResult.Retry);
            return result;
        }
		/// <summary>
		/// Queues the current premise. EntityCopy is called with the child entity first and the
		/// master entity second, and the child is then added to the list. Call this once per
		/// premise, after filling DataEnt_PremiseMaster and before Insert or Update.
		/// </summary>
		public void AddDataToMasterList_Premise()
		{
            Serializing.EntityCopy(DataEnt_PremiseMaster_Child, DataEnt_PremiseMaster);
            DataList_PremisemasterPchild.Add(DataEnt_PremiseMaster_Child);
            // The list keeps a reference to the child just added. Giving both fields new instances
            // stops later writes by callers from changing an entry that is already queued.
            DataEnt_PremiseMaster = new GST_PremiseMaster();
            DataEnt_PremiseMaster_Child = new EntityPChild();
		}
		/// <summary>
		/// Saves every queued premise in one data-layer call: the list is turned into a byte array
		/// and sent whole. An empty queue is still serialized and sent, and the result then depends
		/// only on what the data layer returns.
		/// </summary>
		public bool Insert(out BrasatiaException webexception)
		{
			bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    // Serialization runs inside the loop, so each retry rebuilds the bytes from
                    // the list as it stands at that moment.
                    byte[] b = Serializing.ConvertListToBytes(DataList_PremisemasterPchild);
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    // result is assigned before CloseConnection. So if closing throws
                    // SocketException and the user cancels, the method still returns the value
                    // from the data layer.
                    result = DALC_GST_PrmissMaster.Insert(remoteClient, b, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    // After the message the loop ends with result still false. The queued entries
                    // stay in the list.
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(90));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
		}
        /// <summary>
        /// Sends the same serialized queue as Insert, but through DALC_GST_PrmissMaster.Update. The
        /// queue must be filled through AddDataToMasterList_Premise in the same way.
        /// </summary>
        public bool Update(out BrasatiaException webexception)
		{
			bool result = false;
            // Unlike the other looping methods, this one creates the out object once, before the
            // loop. A retry therefore keeps whatever value the previous attempt left in
            // webexception.
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    byte[] b = Serializing.ConvertListToBytes(DataList_PremisemasterPchild);
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.Update(remoteClient, b, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    // A non-socket error ends the loop here with result false, and the queue is
                    // left as it was.
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(109));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
			return result;
		}

        /// <summary>
        /// Returns the full premise list. dt starts as null and is set only when the data-layer
        /// call returns, so an error that ends the loop gives null rather than an empty set.
        /// </summary>
        public DataSet GetAllPremiseList(out BrasatiaException webexception)
		{
			DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    // This is the SP_GST_GetAllPremiseList overload with no id. The overload
                    // further down that takes an assessee id calls a different data-layer method.
                    dt = DALC_GST_PrmissMaster.SP_GST_GetAllPremiseList(remoteClient, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    // A socket error stops the attempt before dt is assigned, so dt keeps its
                    // value from before the attempt: null on the first attempt.
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(91));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
			return dt;
		}
        /// <summary>
        /// Same loop and null-on-error result as GetAllPremiseList, but calls
        /// SP_GST_GetMailPremiseList with no filter argument.
        /// </summary>
        public DataSet GetMailPremiseList(out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetMailPremiseList(remoteClient, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(91));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }

        /// <summary>
        /// The GSTIN string is passed to the data layer unchanged. Nothing here trims it or checks
        /// it for null, so empty or null values reach SP_GST_GetMailPremiseByGSTIN as they are.
        /// </summary>
        public DataSet GetMailPremiseByGSTIN(string GSTIN, out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetMailPremiseByGSTIN(remoteClient, GSTIN, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(91));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }

        /// <summary>
        /// The user id and user type are forwarded to SP_GST_PortalGetAllPremiseList. Any filtering
        /// by those values happens in the data layer, not here.
        /// </summary>
        public DataSet GetAllPremiseListforViewreturn(long userID, int userType, out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);

                    dt = DALC_GST_PrmissMaster.SP_GST_PortalGetAllPremiseList(remoteClient, userID, userType, out webexception);

                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(91));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }

        /// <summary>
        /// Overload of GetAllPremiseList that takes the assessee id as a double and passes it
        /// through without conversion. C# picks this overload whenever an id is given along with
        /// the out argument.
        /// </summary>
        public DataSet GetAllPremiseList(double AssesseeId, out BrasatiaException webexception)
		{
			DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetAllPremiseList(remoteClient, AssesseeId, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(91));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
			return dt;
		}
        /// <summary>
        /// Returns the count from SP_GST_GetAllPremiseCount. result starts at 0, so 0 is also
        /// returned when an error ends the loop; the return value alone does not tell that apart
        /// from a count of zero.
        /// </summary>
        public int GetAllPremiseCount(out BrasatiaException webexception)
        {
            int result = 0;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_GetAllPremiseCount(remoteClient,  out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(75));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// Fetches one premise's data by its master id, passed as a double. Returns null when an
        /// error ends the loop.
        /// </summary>
        public DataSet GetDataGST_ByPremiseMasterId(double prmId, out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetData_ByPremiseMasterId(remoteClient, prmId, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(116));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }
        /// <summary>
        /// Asks the data layer whether a premise with this GSTIN exists for the assessee id. false
        /// is returned both when none is found and when an error ends the loop, so a failed call
        /// reads the same as not existing.
        /// </summary>
        public bool PremiseExists(string gstin, int assessessid, out BrasatiaException webexception)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_PremiseExists(remoteClient, gstin, assessessid, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(117));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
        }
        
        /// <summary>
        /// Passes the assessee id, GSTIN and premise id to SP_GST_IsValidGstin in that order. The
        /// bool is whatever that call returns; this method adds no check of its own, and false also
        /// comes back when an error ends the loop.
        /// </summary>
        public bool IsValidGstin(double AssesseeId,string GSTIN,double PremiseId, out BrasatiaException webexception)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_IsValidGstin(remoteClient, AssesseeId,GSTIN,PremiseId, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(68));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// Sends the assessee id and state code to SP_GST_IsGstinBlankMoreThenOne. The decision is
        /// made in the data layer, and an error that ends the loop gives false.
        /// </summary>
        public bool IsGstinBlankMoreThenOne(double AssesseeId, string StateCode,out BrasatiaException webexception)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_IsGstinBlankMoreThenOne(remoteClient, AssesseeId, StateCode, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(68));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// Returns premises linked to one user id, through SP_GST_GetAssignedPremises. Returns null
        /// when an error ends the loop.
        /// </summary>
        public DataSet GetAssigedPremiseList(long UserId, out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetAssignedPremises(remoteClient, UserId, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(91));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        /// Looks up premise data for one GSTIN through SP_GST_GetPremiseDataByGSTIN.
        /// GetPremiseDataByGSTINForAPI takes the same input but calls a different data-layer
        /// method.
        /// </summary>
        public DataSet GetPremiseDataByGSTIN(string GSTIN, out BrasatiaException webexception)
        {

            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetPremiseDataByGSTIN(remoteClient, GSTIN, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(60));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }
        /// <summary>
        /// Same pattern, keyed by a business vertical code string that is passed through to
        /// SP_GST_GetPremiseDataByBusVirticalCode unchanged.
        /// </summary>
        public DataSet GetPremiseDataByBusVirticalCode(string BusVirticalCode, out BrasatiaException webexception)
        {

            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetPremiseDataByBusVirticalCode(remoteClient, BusVirticalCode, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(51));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }



        /// <summary>
        /// The ref string parameter is named res and hides the DialogResult field, so this loop
        /// must write this.res for the prompt answer. Without this., the code would try to assign a
        /// DialogResult to the string and would not compile. The string goes by ref to the data
        /// layer, which can change the caller's variable; a retry passes in whatever value the
        /// previous attempt left there.
        /// </summary>
        public bool IsBusinessVerticalUsed(long BusinessVerticalId, out BrasatiaException webexception, ref string res)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_IsBusinessVerticalUsed(remoteClient, BusinessVerticalId, out webexception, ref res);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    this.res = ErrorHandling.ConnectionErrorMessage(this);
                    if (this.res == DialogResult.Cancel)
                    {
                        this.res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(40));
                    break;
                }
                break;
            } while (this.res == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// Overload that takes the business vertical id as a string instead of a long and calls the
        /// matching SP_GST_IsBusinessVerticalUsed overload. The same this.res rule applies to its
        /// loop.
        /// </summary>
        public bool IsBusinessVerticalUsed(string BusinessVerticalId, out BrasatiaException webexception, ref string res)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_IsBusinessVerticalUsed(remoteClient, BusinessVerticalId, out webexception, ref res);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    this.res = ErrorHandling.ConnectionErrorMessage(this);
                    if (this.res == DialogResult.Cancel)
                    {
                        this.res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(40));
                    break;
                }
                break;
            } while (this.res == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// Sends the id and the integer flag to SP_GST_UpdateDelFlag. No range check is made on
        /// DelFlag here.
        /// </summary>
        public bool UpdateDelFlag(long BusinessVerticalId, int DelFlag, out BrasatiaException webexception)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {

                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_UpdateDelFlag(remoteClient, BusinessVerticalId, DelFlag, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(40));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// All seven strings go to SP_GST_UpdateMailDetails in the order they are declared,
        /// including SSL and PORT as text. Because they all share one type, the compiler would not
        /// catch two arguments swapped at a call site.
        /// </summary>
        public bool UpdateMailDetails(String GSTNNO, String MailID, String Password, String MailServer, String SSL, String PORT, String ServiceType, out BrasatiaException webexception)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {

                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_UpdateMailDetails(remoteClient, GSTNNO, MailID, Password, MailServer, SSL, PORT, ServiceType, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(40));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// Calls SP_GST_ClearMailDetails with no key, so which records are cleared is decided
        /// entirely by the data layer. ClearMailDetailsByGSTIN is the variant that takes a GSTIN.
        /// </summary>
        public bool ClearMailDetails(out BrasatiaException webexception)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {

                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_ClearMailDetails(remoteClient,  out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(40));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// Same as ClearMailDetails, but passes one GSTIN to SP_GST_ClearMailDetailsByGSTIN.
        /// </summary>
        public bool ClearMailDetailsByGSTIN(String GSTIN, out BrasatiaException webexception)
        {
            bool result = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {

                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    result = DALC_GST_PrmissMaster.SP_GST_ClearMailDetailsByGSTIN(remoteClient,GSTIN, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(40));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// Takes a GSTIN like GetPremiseDataByGSTIN but reads through
        /// SP_GST_GetPremiseDataByGSTINForAPI. Both return null when an error ends the loop.
        /// </summary>
        public DataSet GetPremiseDataByGSTINForAPI(string GSTIN, out BrasatiaException webexception)
        {

            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetPremiseDataByGSTINForAPI(remoteClient, GSTIN, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(60));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }
        /// <summary>
        /// Reads the list from SP_GST_GetPremiseListForDashboard, passing only the client. Returns
        /// null when an error ends the loop.
        /// </summary>
        public DataSet GetPremiseListForDashboard(out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetPremiseListForDashboard(remoteClient, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(91));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }

        /// <summary>
        /// The premise id and user code go as Int64 values to SP_GST_GetUnitCode.
        /// GetUnitCode_SingleUser takes the same two values but calls a different data-layer
        /// method.
        /// </summary>
        public DataSet GetUnitCode(Int64 PremiseId, Int64 userCode, out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetUnitCode(remoteClient, PremiseId, userCode, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(111));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }

        /// <summary>
        /// Same inputs and retry rules as GetUnitCode, reading through
        /// SP_GST_GetUnitCode_SingleUser.
        /// </summary>
        public DataSet GetUnitCode_SingleUser(Int64 PremiseId, Int64 userCode, out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetUnitCode_SingleUser(remoteClient, PremiseId, userCode, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(111));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }
        /// <summary>
        /// Reads the unit code list from SP_GST_GetAllUnitCode with no filter argument. Returns
        /// null when an error ends the loop.
        /// </summary>
        public DataSet GetAllUnitCode(out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetAllUnitCode(remoteClient, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(114));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }
        /// <summary>
        /// Reads through SP_GST_GetAccountPkg with no parameters and returns the DataSet exactly as
        /// the data layer gives it, or null when an error ends the loop.
        /// </summary>
        public DataSet GetAccountPkg(out BrasatiaException webexception)
        {
            DataSet dt = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool connectionstatus = DALCConnection.ConnectionStatus(remoteClient, ClientDBName);
                    dt = DALC_GST_PrmissMaster.SP_GST_GetAccountPkg(remoteClient, out webexception);
                    DALCConnection.CloseConnection(remoteClient);
                }
                catch (SocketException)
                {
                    res = ErrorHandling.ConnectionErrorMessage(this);
                    if (res == DialogResult.Cancel)
                    {
                        res = DialogResult.Abort;
                    }
                    else
                    {
                        GSTApplicErrorLog.ErrorLog(this);
                    }
                    continue;

                }
                catch (Exception ex)
                {
                    DialogResult ss = ErrorHandling.ShowErrorMessage(this, ex, GSTMessages.Show_Error_Using_String_Lenth(115));
                    break;
                }
                break;
            } while (res == DialogResult.Retry);
            return dt;
        }
    }
}
