/*
 * Exposes licence registration, database setup and checks, and party, vendor and sales register
 * data access to remote callers, as a MarshalByRefObject that lives for a remoting lease. Each
 * public method hands its arguments to static members of ApplicationRegistration,
 * GSTApplicatationClass or Print_GSTReportDALC, or to the single GSTApplicatationClass instance
 * built in the constructor. That instance holds the database type and schema name, so a call such
 * as GSTApplicatationClass_Setdbname changes what every later call on the same remote object works
 * against. Byte array parameters are turned back into lists through DeSerialise, DeSerialiseObject
 * or DeSerialiseArrayList before they are forwarded. Errors travel back to the caller through the
 * ref WebtelException parameter as well as the bool or DataSet result.
 */
using System;
using System.Data;
using System.Collections;   //use .Net data and collection
using GSTUtility;
using WebtelException;
using System.Collections.Generic;
using GSTEntity;   //GST use code file
namespace GSTDALC
{
    [Serializable()]
    public partial class GetRemotClassObject:MarshalByRefObject, IDisposable
    {
        #region "Member Variables"
        /// <summary>
        /// Per-object connection context. The methods below cast it to IGSTApplicatationClass to
        /// read or change Dbtype and schemaName, so its state persists between remote calls made on
        /// this instance.
        /// </summary>
        private GSTApplicatationClass obj_GSTApplicatationClass;
        #endregion

        #region "Constructor"
        // Constructor 
        public GetRemotClassObject()
            : base()
        {
            // Created once per remote object, so all calls on this instance share one schema name
            // and database type. A new remote object starts from whatever defaults
            // GSTApplicatationClass sets.
            obj_GSTApplicatationClass = new GSTApplicatationClass();            
        }

       #endregion

        #region IDisposable Members
        // IDisposable
        private Boolean disposedValue = false;
        /// <summary>
        /// Releases nothing itself. It only records that disposal happened, so a second call
        /// changes nothing further.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!this.disposedValue)
            {
            }
            this.disposedValue = true;
        }
    
        /// <summary>
        /// Sets the remoting lease that decides how long this server object stays reachable. The
        /// initial life, the sponsor wait and the renew-on-call time are all 3 minutes. For
        /// example, a call made with 1 minute of lease left raises the remaining time back to 3
        /// minutes. If no call arrives for 3 minutes and no sponsor renews the lease, the object is
        /// released, and later client calls on the proxy fail.
        /// </summary>
        public override object InitializeLifetimeService()
        {
            System.Runtime.Remoting.Lifetime.ILease ldil = (System.Runtime.Remoting.Lifetime.ILease)base.InitializeLifetimeService();

            // Lease properties may only be changed while the lease is still in its Initial state.
            // Setting them in any other state makes remoting throw, so the guard is needed.
            if (ldil.CurrentState == System.Runtime.Remoting.Lifetime.LeaseState.Initial)
            {
                ldil.InitialLeaseTime = System.TimeSpan.FromMinutes(3);
                ldil.SponsorshipTimeout = System.TimeSpan.FromMinutes(3);
                ldil.RenewOnCallTime = System.TimeSpan.FromMinutes(3);
            }

            return ldil;
        }

        /// <summary>
        /// Public disposal entry point. It runs the protected overload with disposing true, then
        /// tells the garbage collector not to finalize this instance.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion

        // General function      
        public int ApplicationRegistration_DALC_GetRegYear()
        {
            // The registration members are static calls on ApplicationRegistration. They never
            // read obj_GSTApplicatationClass, so the schema chosen on this instance has no effect
            // on them.
            return ApplicationRegistration.ApplicationRegistration_DALC_GetRegYear();
        }
        public string ApplicationRegistration_DALC_GetCDKey()
        {
            return ApplicationRegistration.ApplicationRegistration_DALC_GetCDKey();
        }
        public string ApplicationRegistration_DALC_GetRegID()
        {
            return ApplicationRegistration.ApplicationRegistration_DALC_GetRegID();
        }
        public int ApplicationRegistration_DALC_GetNoofUser()
        {
            return ApplicationRegistration.ApplicationRegistration_DALC_GetNoofUser();
        }
        /// <summary>
        /// Passes the database type to ApplicationRegistration as a static call, so nothing is
        /// stored on this remote object by this method.
        /// </summary>
        public void ApplicationRegistration_DALC_SetDBType(GSTUtility.DatabaseType Dbtype)
        {
            ApplicationRegistration.ApplicationRegistration_DALC_SetDBType(Dbtype);
        }
        public void ApplicationRegistration_DALC_SetCustomerID(String CustID)
        {
            ApplicationRegistration.ApplicationRegistration_DALC_SetCustomerID(CustID);
        }
        public string ApplicationRegistration_DALC_GetCustomerID()
        {

            return ApplicationRegistration.ApplicationRegistration_DALC_GetCustomerID();
        }
        /// <summary>
        /// Passes both the party master type and its level together in one forwarded call.
        /// </summary>
        public void ApplicationRegistration_DALC_SetMasterAndLavel(GSTUtility.PartyMasterType MasterType, GSTUtility.PartyMasterLavel PartyLevel)
        {
            ApplicationRegistration.ApplicationRegistration_DALC_SetMasterAndLavel(MasterType, PartyLevel);
        }
        public bool ApplicationRegistration_DALC_IsConnectedToServer()
        {
            return ApplicationRegistration.ApplicationRegistration_DALC_IsConnectedToServer();
        }
        /// <summary>
        /// The bool result and the ref webexception both come straight from
        /// ApplicationRegistration. The caller should inspect webexception when the result is
        /// false.
        /// </summary>
        public bool ApplicationRegistration_DALC_CheckValidClient(String Clientname, ref WebtelException.WebtelException webexception)
        {
            return ApplicationRegistration.ApplicationRegistration_DALC_CheckValidClient(Clientname, ref webexception);
        }
        /// <summary>
        /// Adds a named client through ApplicationRegistration. The outcome comes back as the bool
        /// result plus the ref webexception.
        /// </summary>
        public bool ApplicationRegistration_DALC_AddClient(String Clintname, ref WebtelException.WebtelException webexception)
        {
            return ApplicationRegistration.ApplicationRegistration_DALC_AddClient(Clintname, ref webexception);
        }
        public bool ApplicationRegistration_DALC_RemoveClient(string Clintname, ref WebtelException.WebtelException webexception)
        {
            return ApplicationRegistration.ApplicationRegistration_DALC_RemoveClient(Clintname, ref webexception);
        }
        /// <summary>
        /// Returns an untyped ArrayList, so callers must cast each element themselves.
        /// </summary>
        public System.Collections.ArrayList ApplicationRegistration_DALC_GetClientName()
        {
            return ApplicationRegistration.ApplicationRegistration_DALC_GetClientName();
        }

        public string ApplicationRegistration_DALC_GetServerPath()
        {
           return ApplicationRegistration.ApplicationRegistration_DALC_GetServerPath();
        }
        /// <summary>
        /// RemainingHours is passed by ref, so the value ApplicationRegistration writes is sent
        /// back to the remote caller along with the bool result.
        /// </summary>
        public bool IsExitApplication(string ClientName, bool IsInternetAvailable, ref long RemainingHours, string RegistrtionID)
        {
            return ApplicationRegistration.IsExitApplication(ClientName, IsInternetAvailable, ref RemainingHours, RegistrtionID);
        }
        public void SaveActKeyCommon(string CDKey, int NoOfUser, string RegistrationID)
        {
            ApplicationRegistration.SaveActKeyCommon(CDKey, NoOfUser, RegistrationID);
        }
        /// <summary>
        /// SavedFyear and SavedNoOfUser are filled through ref from the registration data found for
        /// RegistrtionID and BackupPath.
        /// </summary>
        public void ReadRegistrationInfo(ref double SavedFyear, ref int SavedNoOfUser, string RegistrtionID, string BackupPath)
        {
            ApplicationRegistration.ReadRegistrationInfo(ref SavedFyear, ref SavedNoOfUser, RegistrtionID, BackupPath);
        }
        /// <summary>
        /// Forwards ActivedYear and NoOfUser by ref, so any value ApplicationRegistration changes
        /// while saving is returned to the caller.
        /// </summary>
        public void SaveRegistrationInfo(ref double ActivedYear, ref int NoOfUser,string RegistrtionID, string BackupPath)
        {
            ApplicationRegistration.SaveRegistrationInfo(ref ActivedYear, ref NoOfUser, RegistrtionID, BackupPath);
        }

        // GSTApplicatationClass function
        public string GetConfigDBName()
        {
            String ConfigDB = string.Empty;
            // Maps the Dbtype currently held on this instance to a name through ConfigDBType, so
            // the result follows whatever database type the instance holds at call time.
            return GSTApplicatationClass.ConfigDBType(((IGSTApplicatationClass)obj_GSTApplicatationClass).Dbtype);
        }
        /// <summary>
        /// The database checks here are static calls with no arguments. They do not pass this
        /// instance's schema name.
        /// </summary>
        public bool GSTApplicatationClass_CheckMsQLData()
        {
            return GSTApplicatationClass.GSTApplicatationClass_CheckMsQLData();
        }
        public bool GSTApplicatationClass_CheckMySqlDatabase()
        {
            return GSTApplicatationClass.GSTApplicatationClass_CheckMySqlDatabase();
        }
        /// <summary>
        /// When dbname is non-blank after trimming, it first becomes the schema name on the shared
        /// instance and stays set for later calls. A blank or whitespace-only name leaves the
        /// schema unchanged. The check still receives dbname exactly as given, untrimmed. A null
        /// dbname throws NullReferenceException at Trim, because the default only applies when the
        /// argument is omitted.
        /// </summary>
        public bool GSTApplicatationClass_CheckOrganisationMaster(String dbname = "")
        {
            if (dbname.Trim().Length > 0)
            {
                GSTApplicatationClass.GSTApplicatationClass_Setdbname(((IGSTApplicatationClass)obj_GSTApplicatationClass), dbname);
            }

            return GSTApplicatationClass.GSTApplicatationClass_CheckOrganisationMaster(dbname);
        }

        /// <summary>
        /// Quarterly variant. It passes Month and Month1 as a month range to a same-named overload
        /// of Print_GSTReportDALC, together with this instance's context.
        /// </summary>
        public bool Print_GSTReport_DALC_UpdatePartyInfoGSTR1_ByUSPNameqtr(int Fyear, int Month, int Month1, String ProcName, double AssesseeId, double PremiseID, ref WebtelException.WebtelException webexception)
        {
            return Print_GSTReportDALC.Print_GSTReportDALC_UpdatePartyInfoGSTR1_ByUSPName(((IGSTApplicatationClass)obj_GSTApplicatationClass), Fyear, Month, Month1, ProcName, AssesseeId, PremiseID, ref webexception);
        }

        /// <summary>
        /// Single-month form of the call above. It runs ProcName against this instance's current
        /// schema.
        /// </summary>
        public bool Print_GSTReport_DALC_UpdatePartyInfoGSTR1_ByUSPName(int Fyear, int Month,  String ProcName, double AssesseeId, double PremiseID, ref WebtelException.WebtelException webexception)
        {
            return Print_GSTReportDALC.Print_GSTReportDALC_UpdatePartyInfoGSTR1_ByUSPName(((IGSTApplicatationClass)obj_GSTApplicatationClass), Fyear, Month, ProcName, AssesseeId, PremiseID,  ref webexception);
        }

        /// <summary>
        /// Changes the schema name that every later instance-based call on this remote object uses.
        /// </summary>
        public void GSTApplicatationClass_Setdbname(String dbname)
        {
            GSTApplicatationClass.GSTApplicatationClass_Setdbname(((IGSTApplicatationClass)obj_GSTApplicatationClass), dbname);
        }
        /// <summary>
        /// Reads schemaName directly from the instance, so the result reflects the most recent
        /// Setdbname or any other change made to the instance.
        /// </summary>
        public String GSTApplicatationClass_Getdbname()
        {
            return ((IGSTApplicatationClass)obj_GSTApplicatationClass).schemaName;
        }
        /// <summary>
        /// Checks the organisation master for the database name the instance reports through
        /// Getdbname, rather than for a name supplied by the caller.
        /// </summary>
        public bool GSTApplicatationClass_Checkwgstorg()
        {
            return GSTApplicatationClass.GSTApplicatationClass_CheckOrganisationMaster(((IGSTApplicatationClass)obj_GSTApplicatationClass).Getdbname());
        }
        /// <summary>
        /// Creates the organisation master only when the Tbl_MySqlOrgAndWGST table in the
        /// GetTableStructure result is missing or empty. The schema name is saved at the start and
        /// written back at the end, so the caller's schema is kept. Returns true only if the static
        /// create, the MySQL database check and this class's GSTApplicatationClass_Createwgstorg
        /// all succeed. If that table already has rows, nothing is created and the result is false.
        /// </summary>
        public bool GSTApplicatationClass_CreateOrganisationMaster()
        {
            bool IsCreated = false;
            WebtelException.WebtelException webtelexception = new WebtelException.WebtelException();
            string modified = ((IGSTApplicatationClass)obj_GSTApplicatationClass).schemaName;
            System.Type objDalc = GetType();
            // GetTableStructure is looked up by name at run time on this object's type, with one
            // WebtelException argument. Renaming it, or changing its parameters, fails here with
            // an exception at run time and not at compile time.
            DataSet tblname = (DataSet)objDalc.InvokeMember("GetTableStructure", System.Reflection.BindingFlags.InvokeMethod, null, this, new object[] { webtelexception });

            // The checks run left to right, so each later test only runs when the earlier ones
            // pass. A null DataSet, zero tables, an absent named table or a table with zero rows
            // all lead into the creation branch.
            if (tblname == null || (tblname.Tables.Count <= 0 || (tblname.Tables["Tbl_MySqlOrgAndWGST"] == null || tblname.Tables["Tbl_MySqlOrgAndWGST"].Rows.Count <= 0)))
            {                
                ((IGSTApplicatationClass)obj_GSTApplicatationClass).schemaName = modified;
                // Uses the static creator with the instance, after the schema name has been put
                // back to the saved value.
                if (GSTApplicatationClass.GSTApplicatationClass_Createwgstorg(((IGSTApplicatationClass)obj_GSTApplicatationClass)))
                {
                    objDalc = GetType();
                    // Called by name with no arguments, so it resolves to the parameterless
                    // GSTApplicatationClass_CheckMySqlDatabase of this class.
                    if (((bool)objDalc.InvokeMember("GSTApplicatationClass_CheckMySqlDatabase", System.Reflection.BindingFlags.InvokeMethod, null, this, null)))
                    {
                        // Calls this class's own GSTApplicatationClass_Createwgstorg by
                        // reflection. Its bool becomes the final result.
                        IsCreated = (bool)objDalc.InvokeMember("GSTApplicatationClass_Createwgstorg", System.Reflection.BindingFlags.InvokeMethod, null, this, null);
                    }
                }
            }
            ((IGSTApplicatationClass)obj_GSTApplicatationClass).schemaName = modified;
            // By this point schemaName has been restored to the value captured at the start, so
            // any change made during the calls above does not persist.
            return IsCreated;
        }
        /// <summary>
        /// The result is true exactly when the organisation master check passes for the database
        /// name the instance currently reports. IsBillToState runs only in that case.
        /// </summary>
        public bool GSTApplicatationClass_Createwgstorg()
        {
            bool boo = false;
            if (GSTApplicatationClass.GSTApplicatationClass_CheckOrganisationMaster(((IGSTApplicatationClass)obj_GSTApplicatationClass).Getdbname()))
            {
                int_GSTR1SupplyType _SetSubGSTR1 = Print_GSTReportDALC.IsBillToState(((IGSTApplicatationClass)obj_GSTApplicatationClass));
                boo = true;
                
            }
            return boo;
        }
        /// <summary>
        /// Repair runs only after three checks pass in order: the static MySQL check with this
        /// instance, the parameterless check reached through reflection, and the organisation
        /// master check for DBName. If any check fails, the result is false and no repair is tried.
        /// DBName is given to the repair call directly and is not stored as the instance's schema
        /// name.
        /// </summary>
        public bool GSTApplicatationClass_RepairDatabase(string DBName)
        {
            bool boo = false;
            if (GSTApplicatationClass.GSTApplicatationClass_CheckMySqlDatabase(((IGSTApplicatationClass)obj_GSTApplicatationClass)))
            {
                 System.Type objDalc = GetType();
                if (((bool)objDalc.InvokeMember("GSTApplicatationClass_CheckMySqlDatabase", System.Reflection.BindingFlags.InvokeMethod, null, this, null)))
                {
                    if (GSTApplicatationClass.GSTApplicatationClass_CheckOrganisationMaster(DBName))
                    {
                        boo = GSTApplicatationClass.repair_mysqldatabase(((IGSTApplicatationClass)obj_GSTApplicatationClass), DBName);
                    }
                }
            }
            return boo;
        }
        /// <summary>
        /// Follows the same three-step gate as GSTApplicatationClass_RepairDatabase, but runs
        /// Updated_database for DBName.
        /// </summary>
        public bool GSTApplicatationClass_UpdateDatabase(string DBName)
        {
            bool boo = false;
            if (GSTApplicatationClass.GSTApplicatationClass_CheckMySqlDatabase(((IGSTApplicatationClass)obj_GSTApplicatationClass)))
            {
                System.Type objDalc = GetType();
                if (((bool)objDalc.InvokeMember("GSTApplicatationClass_CheckMySqlDatabase", System.Reflection.BindingFlags.InvokeMethod, null, this, null)))
                {
                    if (GSTApplicatationClass.GSTApplicatationClass_CheckOrganisationMaster(DBName))
                    {
                       boo = GSTApplicatationClass.Updated_database(((IGSTApplicatationClass)obj_GSTApplicatationClass), DBName);
                    }
                }
            }
            return boo;
        }
        
        /// <summary>
        /// From here on, most methods call instance members of obj_GSTApplicatationClass, so they
        /// run against the schema and database type held on it.
        /// </summary>
        public bool OrganisationMaster_DALC_CheckAssesseeExist() {
            return obj_GSTApplicatationClass.OrganisationMaster_DALC_CheckAssesseeExist();
        }
        /// <summary>
        /// bData must hold a serialised List&lt;EntityPChild&gt; in the form DeSerialise reads. The
        /// rebuilt list is inserted as one call.
        /// </summary>
        public bool OrganisationMaster_DALC_Insert(byte[] bData, ref WebtelException.WebtelException webexception) {
            List<EntityPChild> GSTAscl = DeSerialise(bData);
           
            return obj_GSTApplicatationClass.OrganisationMaster_DALC_Insert(GSTAscl, ref webexception);
        }

        /// <summary>
        /// Two separately serialised lists are rebuilt. The second is passed as the extra argument
        /// of a two-list Insert overload.
        /// </summary>
        public bool OrganisationMaster_DALC_InsertOrganisationMaster(byte[] bData, byte[] bData1, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> GSTAscl = DeSerialise(bData);
            List<EntityPChild> Locations1 = DeSerialise(bData1);

            return obj_GSTApplicatationClass.OrganisationMaster_DALC_Insert(GSTAscl,Locations1, ref webexception);
        }
        /// <summary>
        /// Passes the assessee, premise and party ids together in one forwarded existence check.
        /// </summary>
        public bool GSTRRemote_CHECDATAEXITS(long AssesseeId, long PremiseId, long partymasterid, ref WebtelException.WebtelException webexception)
        {
            return obj_GSTApplicatationClass.GSTRRemote_CHECDATAEXITS(AssesseeId, PremiseId, partymasterid, ref webexception);
        }
        /// <summary>
        /// Takes the typed list directly. This relies on the remoting channel to serialise it,
        /// unlike the byte array form below.
        /// </summary>
        public bool PartyMaster_DALC_InsertPartyMasterDirect(List<GST_PartyMaster> PartyMasterList, ref WebtelException.WebtelException webexception)
        {
            return obj_GSTApplicatationClass.PartyMaster_DALC_InsertPartyMasterDirect(PartyMasterList,ref webexception);
        }
        public bool PartyMaster_DALC_InsertPartyMasterDirectbyte1(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            // The deserialised object is cast straight to List<GST_PartyMaster>. Bytes that hold
            // any other type make the cast throw InvalidCastException before the DALC is reached.
            List<GST_PartyMaster> _list = (List<GST_PartyMaster>)DeSerialiseObject(bData);
            return obj_GSTApplicatationClass.PartyMaster_DALC_InsertPartyMasterDirect(_list, ref webexception);            
        }

        /// <summary>
        /// Insert and update both rebuild a List&lt;EntityPChild&gt; from bytes and forward it
        /// unchanged.
        /// </summary>
        public bool PartyMaster_DALC_InsertPartyMaster(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> GSTAscl = DeSerialise(bData);
            return obj_GSTApplicatationClass.PartyMaster_DALC_InsertPartyMaster(GSTAscl, ref webexception);
        }
        public bool PartyMaster_DALC_UpdatePartyMaster(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> GSTAscl = DeSerialise(bData);
            return obj_GSTApplicatationClass.PartyMaster_DALC_UpdatePartyMaster(GSTAscl, ref webexception);
        }
        /// <summary>
        /// Returns the party list DataSet as bytes through SerializeData_DataSet. Most other query
        /// methods here return a DataSet object directly.
        /// </summary>
        public byte[] PartyMaster_DALC_GetDataPartylist(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return SerializeData_DataSet(obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylist(Assesseeid, PremiseId, ref webexception));
        }
        /// <summary>
        /// This method and the similar ones after it return the DataSet produced by the matching
        /// PartyMaster DALC call, so the remoting channel serialises it.
        /// </summary>
        public DataSet GetDataPartylistMerge(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistMerge(Assesseeid, PremiseId, ref webexception);
        }
        public DataSet GetDataPartylistRemote_MergeRegister(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistMergeRegister(Assesseeid, PremiseId, ref webexception);
        }
        public DataSet PartyMaster_DALC_GetDataPartylist_onlyid_tin_name(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylist_onlyid_tin_name(Assesseeid, PremiseId, ref webexception);
        }
        public DataSet PartyMaster_DALC_GetDataPartylistGet2A(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistGet2A(Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Also passes Fyear, so the list of unmapped 2A parties is limited to that year.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylist2AUnMapped(double Assesseeid, double PremiseId,int Fyear,ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylist2AUnMapped(Assesseeid, PremiseId,Fyear, ref webexception);
        }
        public DataSet PartyMaster_DALC_GetDataPartylistGet2AAfterUpdate(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistGet2AAfterUpdate(Assesseeid, PremiseId, ref webexception);
        }
        public DataSet PartyMaster_DALC_GetDataPartylistGet2ACDNAfterUpdate(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistGet2ACDNAfterUpdate(Assesseeid, PremiseId, ref webexception);
        }
        public DataSet PartyMaster_DALC_GetDataPartylist_Reg(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylist_Reg(Assesseeid, PremiseId, ref webexception);
        }
        public DataSet PartyMaster_DALC_GetDataPartylistForGSTR2B(double Assesseeid, double PremiseId,ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistForGSTR2B(Assesseeid, PremiseId, ref webexception);
        }
        public DataSet PartyMaster_DALC_GetDataPartylist_New(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylist_New(Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Narrows the party list to one party master id within the given assessee and premise.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylistbyID(double Assesseeid, double PremiseId, long partymasterId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistbyID(Assesseeid, PremiseId, partymasterId, ref webexception);
        }        
        /// <summary>
        /// Monthly summary for one MonthId. The quarterly overload below takes a start and end
        /// month instead.
        /// </summary>
        public DataSet GetDataPartylistSummaryGSTR1(int Fyear,int MonthId, double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.DALC_Print_GSTR1_GetDataPartylistSummaryGSTR1(Fyear,MonthId,Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Passes Str_MonthId and End_MonthId as the range for the quarterly summary.
        /// </summary>
        public DataSet GetDataPartylistSummaryGSTR1Qtrly(int Fyear, int Str_MonthId, int End_MonthId, double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.DALC_Print_GSTR1_GetDataPartylistSummaryGSTR1Qtrly(Fyear, Str_MonthId, End_MonthId, Assesseeid, PremiseId, ref webexception);
        }

		/// <summary>
		/// Looks a party up by its id alone, with no assessee or premise scope.
		/// </summary>
		public DataSet PartyMaster_DALC_GetDataParty_ById(int prmPartyId, ref WebtelException.WebtelException webexception)
        {

            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataParty_ById(prmPartyId, ref webexception);
        }

        /// <summary>
        /// Deletion is scoped only by assessee and premise ids. Which rows go is decided inside the
        /// DALC call.
        /// </summary>
        public bool PartyMaster_DALC_DeletePartyMaster(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            return obj_GSTApplicatationClass.PartyMaster_DALC_DeletePartyMaster(Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// The public name differs from the target. It forwards to Print_Utility_DALC_ViewParty,
        /// and PartyCode is placed after the ref parameter.
        /// </summary>
        public System.Data.DataSet API_PartyMaster_DALC_GetDataPartylist(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception, string PartyCode)
        {
            DataSet ds = new DataSet();            
            return obj_GSTApplicatationClass.Print_Utility_DALC_ViewParty(Assesseeid, PremiseId,  ref webexception, PartyCode);
        }
        /// <summary>
        /// The Query text is passed on exactly as received. No checking or changing happens in this
        /// method.
        /// </summary>
        public bool PartyMaster_DALC_UpdatePartyMasterData(string Query, ref WebtelException.WebtelException webexception)
        {
            return obj_GSTApplicatationClass.PartyMaster_DALC_UpdatePartyMasterData(Query, ref webexception);
        }
        /// <summary>
        /// Checks the party code, GSTIN and unit code together and returns whatever DataSet the
        /// DALC builds for that combination.
        /// </summary>
        public System.Data.DataSet PartyMaster_DALC_CheckPartyUnitCodeExist(string PartyCode, string GSTIN, string UnitCode, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_CheckPartyUnitCodeExist(PartyCode, GSTIN,UnitCode, ref webexception);

        }
        public System.Data.DataSet PartyMaster_DALC_CheckPartyExist(string PartyCode,  ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_CheckPartyExist(PartyCode,  ref webexception);
        }

        public System.Data.DataSet PartyMaster_DALC_GetDataVendorlist(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataVendorlist(Assesseeid, PremiseId, ref webexception);

        }

        /// <summary>
        /// Looks up party GSTIN data for one vendor master id within an assessee and premise.
        /// </summary>
        public System.Data.DataSet PartyMaster_DALC_GetDataParyGstin_ByVendorID(long asseesseID, long premiseID, long vendorMasterId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataParyGstin_ByVendorID(asseesseID, premiseID, vendorMasterId, ref webexception);
        }
        public System.Data.DataSet PartyMaster_DALC_CheckPartyCode(double Assesseeid, double PremiseId, string args_PartyCode, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_CheckPartyCode(Assesseeid, PremiseId, args_PartyCode, ref webexception);
            
        }
        /// <summary>
        /// ProcName and FormName are forwarded untouched, so the caller chooses which procedure
        /// runs for the invoice.
        /// </summary>
        public System.Data.DataSet PartyMaster_DALC_GetDataPartylist_ByUSPName(long Assesseeid, long PremiseId, long _InvoiceId, String ProcName, String FormName, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylist_ByUSPName(Assesseeid, PremiseId, _InvoiceId, ProcName, FormName, ref webexception);

        }
        /// <summary>
        /// The party name and a column name are passed together, so the caller decides which column
        /// the name is matched against.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylistByPartyNew(long Assesseeid, long PremiseId, String PartyName, String ColumnName, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistByPartyNew(Assesseeid, PremiseId, PartyName, ColumnName, ref webexception);
        }
        public DataSet PartyMaster_DALC_GetDataPartylistByParty(long Assesseeid, long PremiseId, String PartyName, String ColumnName, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylistByParty(Assesseeid, PremiseId, PartyName, ColumnName, ref webexception);
        }

         #region "GSTR-1 New Party - Code Start"

        /// <summary>
        /// Returns a plain bool for whether the GSTIN already exists, scoped by party code,
        /// assessee and premise.
        /// </summary>
        public bool PartyMaster_DALC_IsGSTINExist(string PartyCode, string GSTIN, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {

            return obj_GSTApplicatationClass.PartyMaster_DALC_IsGSTINExist(PartyCode, GSTIN, AssesseeId, PremiseId, ref webexception);
        }
        #endregion
        /// <summary>
        /// Returns an int instead of a bool, so callers should read the count or code the DALC
        /// gives for the party's use in other tables.
        /// </summary>
        public int PartyMaster_DALC_IsExistParty_InOtherTbl(long prmPartyId, ref WebtelException.WebtelException webexception) 
        {
            return obj_GSTApplicatationClass.PartyMaster_DALC_IsExistParty_InOtherTbl(prmPartyId, ref webexception);
        }

        /// <summary>
        /// objReturnType is forwarded with the year and month, so the same call serves different
        /// return types.
        /// </summary>
        public DataSet PartyMaster_DALC_GetSpecificPartylist(double Assesseeid, double PremiseId, int FYear, int MonthId, ReturnType objReturnType, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.DALC_GetSpecificPartylist(Assesseeid, PremiseId, FYear,MonthId,objReturnType, ref webexception);

        }
        /// <summary>
        /// GSTINList is a single string that is passed through, so its format is whatever
        /// DALC_GetSelectedParty accepts.
        /// </summary>
        public DataSet PartyMaster_DALC_GetSelectedParty(double Assesseeid, double PremiseId, int FYear, int MonthId, String GSTINList, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.DALC_GetSelectedParty(Assesseeid, PremiseId, FYear, MonthId, GSTINList ,ref webexception);

        }

        #region "Comman For Party Master and Purchase Register at Updatation Side"
        /// <summary>
        /// Copies each ArrayList element into a List&lt;string&gt;. The foreach casts every element
        /// to string, so a non-string element throws InvalidCastException, while null elements pass
        /// through as null. For example, three query strings give a list of three sent in one DALC
        /// call. An empty list skips the DALC, returns false and leaves webexception untouched. A
        /// null LstParty throws at the foreach.
        /// </summary>
        public bool PartyMaster_DALC_UpdatepartyName(System.Collections.ArrayList LstParty, ref WebtelException.WebtelException webexception)
        {
            bool Status = false;            
            List<string> LIstinsertbyquery = new List<string>();
            foreach (string query in LstParty)
            {
                    LIstinsertbyquery.Add(query);
                
            }

            if (LIstinsertbyquery.Count > 0)
            {
                Status = obj_GSTApplicatationClass.DALC_UpdatepartyName(LIstinsertbyquery, ref webexception);
            }

            return Status;
        }
        #endregion

        #region "Party Existence"
        /// <summary>
        /// Checks a party by both its id and its GSTIN, within one assessee and premise.
        /// </summary>
        public bool PartyMaster_DALC_IfPartyExists(long AssesseeId, long PremiseId, long PartyMasterId,string PartyGSTIN, ref WebtelException.WebtelException webexception)
        {

            return obj_GSTApplicatationClass.PartyMaster_DALC_IfPartyExists(AssesseeId, PremiseId, PartyMasterId, PartyGSTIN, ref webexception);
        }

        /// <summary>
        /// The ArrayList is handed on as-is, so its contents follow whatever layout
        /// PartyMaster_DALC_IsTransactionExistForParty reads.
        /// </summary>
        public System.Data.DataSet PartyMaster_DALC_IsTransactionExistForParty(System.Collections.ArrayList AL, ref WebtelException.WebtelException webexception)
        {            
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_IsTransactionExistForParty(AL, ref webexception);

        }
        #endregion
       #region "Vendor Master"
        /// <summary>
        /// The vendor data arrives as bytes of a serialised ArrayList, not as a list of entities.
        /// </summary>
        public bool VendorMaster_DALC_InsertVendorMaster(byte[] data, ref WebtelException.WebtelException webexception)
        {
            ArrayList GSTAscl = DeSerialiseArrayList(data);

            return obj_GSTApplicatationClass.VendorMaster_DALC_InsertVendorMaster(GSTAscl, ref webexception);
        }
       #endregion
        /// <summary>
        /// ProcName picks the procedure that feeds the dashboard. The year, month and state code
        /// are passed as given.
        /// </summary>
        public DataSet GetDataDashBorad(long Assesseeid, long PremiseId, long args_fyear, String ProcName, int args_month, String args_statecode, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.GetDataDashBorad(Assesseeid, PremiseId, args_fyear, ProcName, args_month, args_statecode, ref webexception);
        }
        public System.Data.DataSet PartyMaster_DALC_GetDataPartylist_RegUnreg(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return obj_GSTApplicatationClass.PartyMaster_DALC_GetDataPartylist_RegUnreg(Assesseeid, PremiseId, ref webexception);
        }

        /// <summary>
        /// MergePartyByte must deserialise to a List&lt;int&gt; of party ids. These are merged into
        /// PrimaryPartyid through GstRemote_MergeMaster, and any other type throws
        /// InvalidCastException at the cast.
        /// </summary>
        public bool GstRemote_MergeParty(long AssesseeId, long PremiseId, int PrimaryPartyid, byte[] MergePartyByte, ref WebtelException.WebtelException webexception)
        {
            List<int> mergepartys = (List<int>)DeSerialiseObject(MergePartyByte);
            return obj_GSTApplicatationClass.GstRemote_MergeMaster(AssesseeId, PremiseId, PrimaryPartyid, mergepartys, ref webexception);
        }

        /// <summary>
        /// Checks for purchase data by assessee id only.
        /// </summary>
        public bool GstRemote_PurchaseDataExits(long AssesseeId, ref WebtelException.WebtelException webexception)
        {
            return obj_GSTApplicatationClass.GstRemote_PurchaseDataExits(AssesseeId, ref webexception);
        }
        /// <summary>
        /// Like PartyMaster_DALC_GetDataPartylist, the DataSet is returned as serialised bytes, not
        /// as a DataSet object.
        /// </summary>
        public byte[] PartyMaster_DALC_GetPartyList(long Assesseeid, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            return SerializeData_DataSet(obj_GSTApplicatationClass.PartyMaster_DALC_GetPartyList(Assesseeid, PremiseId, ref webexception));
        }

        /*code start for sale rate wise data fetch */
            #region "Sales Register"
        public DataSet GST1SaleRegisterMaster_DALC_GetDataSaleRateWiseDetails(double AssesseeId, double PremiseId, int Fyear, int MonthId, ReturnType objReturnType, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // objReturnType is passed together with the year and month to the rate-wise sales
            // query.
            return obj_GSTApplicatationClass.DALC_GFastTab1_GetDataSaleRateWiseDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref webexception);
        }

        public DataSet GST1SaleRegisterMaster_DALC_GetDataSaleHSNDetails(double AssesseeId, double PremiseId, int Fyear, int MonthId, ReturnType objReturnType, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // HSN-wise sales details, using the same parameters as the rate-wise query above.
            return obj_GSTApplicatationClass.DALC_GFastTab1_GetDataSaleHSNDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref webexception);
        }

        public DataSet SaleRegisterMaster_DALC_DeleteP(double AssesseeId, double PremiseId, int Fyear, int MonthId, String TableName, LogTransaction dictionary, ref WebtelException.WebtelException webexception)
        {
            // The argument order changes: dictionary, the log entry, is placed after the ref
            // webexception in the DALC call.
            return obj_GSTApplicatationClass.DALC_GFastTab1_DeleteP(AssesseeId, PremiseId, Fyear, MonthId, TableName, ref webexception, dictionary);
        }
        public DataSet SaleRegisterMaster_DALC_LoadLogData(String FromDate, String ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception, String ModuleName)
        {
            // FromDate and ToDate are strings passed through unparsed. ModuleName selects which
            // module's log is loaded.
            return obj_GSTApplicatationClass.LoadLogData(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref webexception, ModuleName);
        }

        public DataSet SaleRegisterMaster_DALC_GSTR1GetInvoiceList_API(double AssesseeId, double PremiseId, int Fyear, int MonthId,string invoiceNo, ref WebtelException.WebtelException webexception)
        {
            // invoiceNo narrows the GSTR1 invoice list for the given year and month.
            return obj_GSTApplicatationClass.DALC_GFastTab1_GSTR1GetInvoiceList_API(AssesseeId, PremiseId, Fyear, MonthId, invoiceNo, ref webexception);
        }

        public DataSet SaleRegisterMaster_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            return obj_GSTApplicatationClass.DALC_GFastTab1_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        public DataSet GetComparisonOf3b(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // Monthly 3B comparison. The quarterly form below takes MonthId as a string.
            return obj_GSTApplicatationClass.DALC_GetComparisonOf3b(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet GetComparisonOf3bQuterly(double AssesseeId, double PremiseId, int Fyear,string MonthId, ref WebtelException.WebtelException webexception)
        {
            // MonthId is a string here, unlike the int in the monthly variant, so it is forwarded
            // as given.
            return obj_GSTApplicatationClass.DALC_GetComparisonOf3bQuterly(AssesseeId, PremiseId, Fyear, MonthId,  ref webexception);
        }


        public DataSet SaleRegisterMaster_DALC_GetCurrentMonthDataNew(double AssesseeId, double PremiseId, int Fyear, string Monthid, int Type, ref WebtelException.WebtelException webexception)
        {
            // Monthid is a string, and Type is moved after the ref webexception when calling
            // DALC_GFastTab1_GetCurrentMonthDataNew.
            return obj_GSTApplicatationClass.DALC_GFastTab1_GetCurrentMonthDataNew(AssesseeId, PremiseId, Fyear, Monthid, ref webexception, Type);
        }
        /// <summary>
        /// Byte array form. It rebuilds the List&lt;EntityPChild&gt; and sends it to the same
        /// insert used by the list overload below.
        /// </summary>
        public bool SaleRegisterMaster_DALC_InsertSaleRegisterMaster(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> GSTAscl = DeSerialise(bData);
           
            return obj_GSTApplicatationClass.DALC_GFastTab1_SaleRegisterMaster_DALC_InsertSaleRegisterMaster(GSTAscl, ref webexception);
            
        }

        public bool SaleRegisterMaster_DALC_InsertSaleRegisterMasterList(List<EntityPChild> SaleRegisterList, ref WebtelException.WebtelException webexception)
        {            
            // Takes the typed list directly and skips deserialisation.
            return obj_GSTApplicatationClass.DALC_GFastTab1_SaleRegisterMaster_DALC_InsertSaleRegisterMaster(SaleRegisterList, ref webexception);            
        }

        /// <summary>
        /// Deletes the sale register entries described by the deserialised list.
        /// </summary>
        public bool SaleRegisterMaster_DALC_DeleteSaleRegister(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> GSTAscl = DeSerialise(bData);
            
            return obj_GSTApplicatationClass.DALC_GFastTab1_SaleRegisterMaster_DALC_DeleteSaleRegister(GSTAscl, ref webexception);
          
        }

        public bool SaleRegisterMaster_DALC_DeleteSaleRegister(ref WebtelException.WebtelException webexception)
        {

            // Overload with no selection data. Only webexception is passed, so which rows are
            // deleted is decided entirely in the DALC.
            return obj_GSTApplicatationClass.DALC_GFastTab1_SaleRegisterMaster_DALC_DeleteSaleRegister(ref webexception);
        }
        public DataSet DALC_GetSaleInvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // The public name differs from the target: it forwards to DALC_GetGSTR1InvoiceData for
            // the given invoice id.
            return obj_GSTApplicatationClass.DALC_GetGSTR1InvoiceData(InvoiceId, ref webexception);
        }

        public DataSet DALC_GetInvoiceDataByID(long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // objComputaionSubGSTR is passed along with the invoice id to shape the returned data.
            return obj_GSTApplicatationClass.DALC_GetInvoiceDataByID(InvoiceId, objComputaionSubGSTR, ref webexception);
        }

        public bool DALC_IfInvoiceExist(long AssesseeId, long PremiseId, int Fyear, long InvoiceId,String InvoiceNo,int InvYear, ref WebtelException.WebtelException webexception)
        {
            // Checks for an invoice by id, number and invoice year within the assessee, premise
            // and financial year, and returns the DALC's bool unchanged.
            return obj_GSTApplicatationClass.DALC_IfInvoiceExist(AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, InvYear, ref webexception);
        }

        #endregion
    }
}
