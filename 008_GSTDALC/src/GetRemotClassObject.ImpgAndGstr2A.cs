/*
 * Forwards reads and writes for GST return data from this GetRemotClassObject to Support
 * data-access classes. Each method builds or obtains its data-access object from the
 * obj_GSTApplicatationClass field. Most writes arrive as byte arrays and are deserialized into a
 * List<GSTEntity.EntityPChild>, or into generic insert queries. They are then handed to
 * EntityInserter.Submit or EntityUpdater.Update with a target data-access object, and the method
 * returns that call's bool. Reads pass their filters through unchanged and return the DataSet the
 * data-access call yields. Most methods take a BrasatiaException by ref, so the called layer can
 * hand error detail back. Because the class derives from MarshalByRefObject, callers in another
 * application domain reach an instance by reference rather than by copy.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
namespace GSTDALC
{
    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {
		/// <summary>
		/// Deserializes the byte payload into entity rows and submits them through the data-access
		/// object that InsertTargetFactory returns for the shared application object. The bool is
		/// whatever EntityInserter.Submit reports, and any error detail comes back in webexception.
		/// </summary>
		public bool Insert_MappedState(byte[] barray, ref BrasatiaException.BrasatiaException webexception)
        {
            // The byte array must be in the format EntityListDeserializer reads. The same
            // deserializer feeds every byte[]-based insert and update in this class except
            // PurchaseRegisterMaster_DALC_InsertGeneric.
            List<GSTEntity.EntityPChild> obj_MappedState = Support.EntityListDeserializer.Deserialize(barray);
            return Support.EntityInserter.Submit(Support.InsertTargetFactory.GetDALClass(obj_GSTApplicatationClass), obj_MappedState, ref webexception);
        }
		
		/// <summary>
        /// To call the DALC
        /// </summary>
        public bool GST_ManageReturnProfile_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            // Same deserialize-then-submit path as Insert_MappedState, but the target is a new
            // PlaceholderDALC built around the shared application object.
            // GST_ManageReturnProfile_DALC_GetData below reads through the same class.
            List<GSTEntity.EntityPChild> obj_ManageReturnProfile = Support.EntityListDeserializer.Deserialize(bData);
            return Support.EntityInserter.Submit(new Support.PlaceholderDALC(obj_GSTApplicatationClass), obj_ManageReturnProfile, ref webexception);
        }
        /// <summary>
         /// To get the data from DB
         /// </summary>
        public DataSet GST_ManageReturnProfile_DALC_GetData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Reads the return profile for one assessee, premise and financial year through a
            // fresh PlaceholderDALC. The DataSet and webexception come straight from that call.
            Support.PlaceholderDALC obj_GST_ManageReturnProfile_DALC = new Support.PlaceholderDALC(obj_GSTApplicatationClass);
            return obj_GST_ManageReturnProfile_DALC.GST_ManageReturnProfile_DALC_GetData(AssesseeId, PremiseId, Fyear, ref webexception);
        }
		/// <summary>
		/// ProcName and StateCode travel unchanged, with the year and the StartMonth–EndMonth
		/// range, to Anx1JsonDataAccess. That class receives the data-access object from
		/// PrintReportConnectionFactory, the factory all three print-report reads here share.
		/// </summary>
		public DataSet Print_GSTReport_DALC_ANX1_GetJsonData(int Fyear, int StartMonth, int EndMonth, string ProcName, string StateCode, long GSTAsseessId, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Anx1JsonDataAccess.Print_GSTReport_DALC_ANX1_GetJsonData(Support.PrintReportConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }
		
        /// <summary>
        /// Summary variant of the ANX-1 read. Only the year, the month range and the premise id are
        /// passed, so at this layer there is neither an assessee filter nor a procedure name.
        /// </summary>
        public DataSet Print_GSTReport_DALC_ANX1_GetSummaryData(int Fyear, int StartMonth, int EndMonth, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Anx1SummaryAccess.Print_GSTReport_DALC_ANX1_GetSummaryData(Support.PrintReportConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Fyear, StartMonth, EndMonth, GSTPremiseId, ref webexception);
        }
		
		/// <summary>
		/// ANX-2 counterpart of the ANX-1 JSON read. It takes a procedure name and a premise id
		/// but, unlike ANX-1, no state code or assessee id.
		/// </summary>
		public DataSet Print_GSTReport_DALC_ANX2_GetJsonData(int Fyear, int StartMonth, int EndMonth, string ProcName, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Anx2JsonDataAccess.Print_GSTReport_DALC_ANX2_GetJsonData(Support.PrintReportConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Fyear,StartMonth, EndMonth, ProcName,GSTPremiseId, ref webexception);
        }
		
		
	    /// <summary>
        /// To get the data from DB
        /// </summary>
        public DataSet GST_CashPayable_DALC_GetPremiseMaster(long AssesseeId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Builds a CalcDetailsDalc per call. GST_CashPayable_DALC_Insert uses the same class
            // as its insert target, so cash-payable reads and writes go through one data-access
            // type.
            Support.CalcDetailsDalc obj_GST_CashPayable_DALC = new Support.CalcDetailsDalc(obj_GSTApplicatationClass);
            return obj_GST_CashPayable_DALC.GST_CashPayable_DALC_GetPremiseMaster(AssesseeId,Fyear,MonthId, ref webexception);
        }


        /// <summary>
        /// Deserializes cash-payable rows, submits them through a new CalcDetailsDalc and returns
        /// Submit's result.
        /// </summary>
        public bool GST_CashPayable_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> obj_CashPayableAllRSP = Support.EntityListDeserializer.Deserialize(bData);
            return Support.EntityInserter.Submit(new Support.CalcDetailsDalc(obj_GSTApplicatationClass), obj_CashPayableAllRSP, ref webexception);
        }

        /// <summary>
        /// To call the DALC
        /// </summary>
		 public bool GST_TdsTcs2x_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            // TdsTcs2x rows are submitted through a new AvailabilityDataAccess, the same class
            // GST_TdsTcs2x_DALC_GetCurrentMonthData reads from.
            List<GSTEntity.EntityPChild> obj_TDSTCS = Support.EntityListDeserializer.Deserialize(bData);
            return Support.EntityInserter.Submit(new Support.AvailabilityDataAccess(obj_GSTApplicatationClass), obj_TDSTCS, ref webexception);          
        }
        /// <summary>
        /// To get the data from DB
        /// </summary>
        public DataSet GST_TdsTcs2x_DALC_GetCurrentMonthData(long AssesseeId,long PremiseId,int Fyear,int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {           
            // Month-level read in which Monthid narrows a query that Fyear, AssesseeId and
            // PremiseId already scope. Every value is forwarded as given.
            Support.AvailabilityDataAccess obj = new Support.AvailabilityDataAccess(obj_GSTApplicatationClass);
            return obj.GST_TdsTcs2x_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
		/// <summary>
		/// The EwayBillbulkmaster bytes are deserialized and submitted through the data-access
		/// object EmailDesignProvider returns. Get_EmailDesign_DALC reads through the same
		/// provider.
		/// </summary>
		public bool Insert_EmailDesign_DALC(byte[] EwayBillbulkmaster, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> obj_EmailDesignMaster = Support.EntityListDeserializer.Deserialize(EwayBillbulkmaster);
            return Support.EntityInserter.Submit(Support.EmailDesignProvider.GetDALClass(obj_GSTApplicatationClass), obj_EmailDesignMaster, ref webexception);
        }

        /// <summary>
        /// Returns a byte array rather than a DataSet. The caller receives whatever
        /// EmailDesignReader yields for templateId, with no conversion here.
        /// </summary>
        public byte[] Get_EmailDesign_DALC(int templateId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.EmailDesignReader.Get_EmailDesign_DALC(Support.EmailDesignProvider.GetDALClass(obj_GSTApplicatationClass), templateId, ref webexception);
        }
		/// <summary>
		/// Submits deserialized rows through EmailMessageProvider's data-access object. The same
		/// provider also backs Call_GST_EmailMessageExe_DLL.
		/// </summary>
		public bool Insert_EmailMessage_DLL(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> obj_EmailMessageEntityLocal = Support.EntityListDeserializer.Deserialize(bData);
            return Support.EntityInserter.Submit(Support.EmailMessageProvider.GetDALClass(obj_GSTApplicatationClass), obj_EmailMessageEntityLocal, ref webexception);
        }

        /// <summary>
        /// Passes every argument, including retryIds and dbName, unchanged to the
        /// EmailMessageProvider data-access object and returns its bool. Nothing is checked here,
        /// so an empty retryIds or dbName reaches that call as it is.
        /// </summary>
        public bool Call_GST_EmailMessageExe_DLL(long assesseeId, long premiseId, int startDate, int sendType, string retryIds, string dbName, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.EmailMessageProvider.GetDALClass(obj_GSTApplicatationClass).Call_GST_EmailMessageExe_DLL(assesseeId, premiseId, startDate, sendType, retryIds, dbName, ref webexception);
        }
		
		/// <summary>
		/// Unlike most methods here, this one has no webexception parameter. The int from the
		/// AccountingPackageProvider data-access object is returned as is, and any exception it
		/// throws propagates to the caller.
		/// </summary>
		public int OpenConnectionForAccPkg(string conString, GSTUtility.AcctPkgDatabaseType acctPkgDatabaseType)
        {
            return Support.AccountingPackageProvider.GetDALClass(obj_GSTApplicatationClass).OpenConnectionForAccPkg(conString, acctPkgDatabaseType);
        }

        /// <summary>
        /// Runs qry through the three-argument OpenConnectionForAccPkg overload, which yields a
        /// DataSet here. As with the two-argument call above, there is no webexception, so any
        /// exception propagates.
        /// </summary>
        public DataSet GetDataFromAccPkg(string conString, GSTUtility.AcctPkgDatabaseType acctPkgDatabaseType,string qry)
        { return Support.AccountingPackageProvider.GetDALClass(obj_GSTApplicatationClass).OpenConnectionForAccPkg(conString, acctPkgDatabaseType,qry); }

        /// <summary>
        /// Insert path for reclaim ITC reverse-compute rows. The data-access object comes from
        /// ReclaimItcProvider, which the matching read and update below also use.
        /// </summary>
        public bool GST_ReclaimITCReverseCompute_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> obj_ReclaimITCReverseCompute = Support.EntityListDeserializer.Deserialize(bData);
            return Support.EntityInserter.Submit(Support.ReclaimItcProvider.GetDALClass(obj_GSTApplicatationClass), obj_ReclaimITCReverseCompute, ref webexception);
        }
        /// <summary>
        /// To get the data from DB
        /// </summary>
        public DataSet GST_ReclaimITCReverseCompute_DALC_GetReclaimITCReverseCompute(long AssesseeId, long PremiseId, int Fyear, int Monthid,ref BrasatiaException.BrasatiaException webexception)
        {
            // ReclaimItcComputeAccess receives the provider's data-access object together with the
            // assessee, premise, year and month filters, in that order.
            return Support.ReclaimItcComputeAccess.GST_ReclaimITCReverseCompute_DALC_GetReclaimITCReverseCompute(Support.ReclaimItcProvider.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        /// <summary>
        /// Takes the same byte format as the insert above, but hands the rows to
        /// EntityUpdater.Update. A caller therefore chooses the operation by choosing the method,
        /// not by anything in the payload.
        /// </summary>
        public bool GST_ReclaimITCReverseCompute_DALC_Update(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> obj_ReclaimITCReverseCompute = Support.EntityListDeserializer.Deserialize(bData);
            return Support.EntityUpdater.Update(Support.ReclaimItcProvider.GetDALClass(obj_GSTApplicatationClass), obj_ReclaimITCReverseCompute, ref webexception);
        }
        /// <summary>
        /// id, wgst, eway, staging and userID are forwarded in that order to UserPermissionSaver,
        /// with the data-access object from UserPermissionProvider. The ref parameter is named
        /// webex here but plays the same role as webexception elsewhere.
        /// </summary>
        public bool SaveUserPermission(int id, int wgst, int eway, int staging, int userID, ref BrasatiaException.BrasatiaException webex)
        {
            return Support.UserPermissionSaver.SaveUserPermission(Support.UserPermissionProvider.GetDALClass(obj_GSTApplicatationClass), id, wgst, eway, staging, userID, ref webex);
        }
        /// <summary>
        /// To call the DALC
        /// </summary>
        public DataSet LoadUserPermission_DALC(long global_UserId, ref BrasatiaException.BrasatiaException webex )
        {
            // Loads permissions for global_UserId through the same provider that
            // SaveUserPermission writes with.
            return Support.UserPermissionQuery.LoadUserPermission_DALC(Support.UserPermissionProvider.GetDALClass(obj_GSTApplicatationClass), global_UserId, ref webex);
        }

        /// <summary>
        /// The optional filters default to an empty formType and a zero year and month, and are
        /// forwarded unchanged. Omitting them sends those defaults to GstInternalDalc rather than
        /// leaving the filters out.
        /// </summary>
        public DataSet GST_Get2ASingleClick_DALC_GetAssignedPremiseMaster(Int64 userID, ref BrasatiaException.BrasatiaException webexception, string formType = "", int Fyear = 0, int MonthId = 0)
        {
            Support.GstInternalDalc obj_GST_Get2ASingleClick_DALC = new Support.GstInternalDalc(obj_GSTApplicatationClass);
            return obj_GST_Get2ASingleClick_DALC.GST_Get2ASingleClick_DALC_GetAssignedPremiseMaster(userID, ref webexception, formType, Fyear, MonthId);
        }
        /// <summary>
        /// Same as the assigned-premise read but with no user id, so nothing narrows the premise
        /// list by user at this layer. The defaults match the method above.
        /// </summary>
        public DataSet GST_Get2ASingleClick_DALC_GetPremiseMaster(ref BrasatiaException.BrasatiaException webexception, string formType = "", int Fyear = 0, int Monthid = 0)
        {
            Support.GstInternalDalc obj_GST_Get2ASingleClick_DALC = new Support.GstInternalDalc(obj_GSTApplicatationClass);
            return obj_GST_Get2ASingleClick_DALC.GST_Get2ASingleClick_DALC_GetPremiseMaster(ref webexception, formType, Fyear, Monthid);
        }


        //////////////////////////////Start GST_B2CSA//////////////////////////////
        /// <summary>
        /// To call the DALC
        /// </summary>
        public bool GST_B2CSA_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            // B2CSA rows are submitted through the data-access object from
            // B2csAmendedConnectionFactory, the same factory the month read below uses.
            List<GSTEntity.EntityPChild> obj_B2CSA = Support.EntityListDeserializer.Deserialize(bData);
            return Support.EntityInserter.Submit(Support.B2csAmendedConnectionFactory.GetDALClass(obj_GSTApplicatationClass), obj_B2CSA, ref webexception);
        }

        /// <summary>
        /// To get the data from DB
        /// </summary>
        public DataSet GST_B2CSA_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int Monthid,ref BrasatiaException.BrasatiaException webexception)
        {
            // AssesseeId and PremiseId are doubles in this method and are passed on as doubles. A
            // caller holding long ids gets an implicit conversion to double.
            return Support.B2csAmendedMonthQuery.GST_B2CSA_DALC_GetCurrentMonthData(Support.B2csAmendedConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId,PremiseId, Fyear, Monthid,ref webexception);
        }
        //////////////////////////////End GST_B2CSA//////////////////////////////

		
		#region REGION: GSTR_9A Annexure GetData
       
        public DataSet GST_Annexure_DALC_GetGSTR98ADataCurrYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // The current-year and next-year GSTR-9A annexure reads share AnnexureProvider and the
            // same three filters. Only the Support access class differs.
            return Support.AnnexureCurrentYearAccess.GST_Annexure_DALC_GetGSTR98ADataCurrYear(Support.AnnexureProvider.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
        }

        /// <summary>
        /// Fyear is passed unchanged, so the choice of the following year is made inside
        /// AnnexureNextYearAccess, not by adjusting the year here.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR98ADataNextYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AnnexureNextYearAccess.GST_Annexure_DALC_GetGSTR98ADataNextYear(Support.AnnexureProvider.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
        }
        #endregion
        #region RegionStart : 2B
        /// <summary>
        /// To get the data from DB
        /// </summary>
        public DataSet GST_2BTRANSACTIONS_DALC_Get2BTransData(double AssesseeId, double PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            // ReturnType and ReturnModule are forwarded with the ids and period to
            // Transactions2BAccess. This wrapper adds no defaults or checks.
            return Support.Transactions2BAccess.GST_2BTRANSACTIONS_DALC_Get2BTransData(Support.TransactionsSourceProvider.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref webexception);
        }
        #endregion
        #region RegionStart : 2B
        /// <summary>
        /// The TransactionType value is forwarded after the month filters. This method and the
        /// other 2B purchase-register methods up to the IMPG region all use
        /// Gstr2BConnectionFactory.
        /// </summary>
        public DataSet GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslist(long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PurchaseRegisterInvoicesAccess.GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslist(Support.Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
        }
		
        /// <summary>
        /// To get the consolicatdata from DB
        /// </summary>
        public DataSet PurchageRegisterMaster2B_DALC_GetGSTR2BSummaryConsolicated(long Assesseeid, long PremiseId, int args_fyear, int args_month, int args_eligibilty, int args_ReturnPeriod2B, ref BrasatiaException.BrasatiaException webexception)
        {
            // args_eligibilty and args_ReturnPeriod2B are passed after the year and month, in the
            // same order the parameters are declared.
            return Support.Gstr2bSummaryAccess.PurchageRegisterMaster2B_DALC_GetGSTR2BSummaryConsolicated(Support.Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Assesseeid, PremiseId, args_fyear, args_month, args_eligibilty, args_ReturnPeriod2B, ref webexception);
        }
        /// <summary>
        /// To get the data from DB
        /// </summary>
        public DataSet GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslistYearly(long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Yearly variant with no month parameter, so only Fyear bounds the request.
            return Support.PurchaseRegisterYearlyAccess.GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslistYearly(Support.Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// To call the DALC
        /// </summary>
        public bool GST2BPurchageRegisterMaster_DALC_Insert(List<GSTEntity.EntityPChild> Purchase, ref BrasatiaException.BrasatiaException webexception)
        {
            // The only insert in this class that takes a ready List<GSTEntity.EntityPChild>
            // instead of bytes, so no deserialization step runs before Submit.
            return Support.EntityInserter.Submit(Support.Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Purchase, ref webexception);
        }

        /// <summary>
        /// Byte-array counterpart of GST2BPurchageRegisterMaster_DALC_Insert. Both submit to the
        /// same Gstr2BConnectionFactory target.
        /// </summary>
        public bool PurchageRegisterMaster2B_DALC_InsertPurchageRegisterMaster2B(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> obj_PurchageRegisterMaster2B =Support.EntityListDeserializer.Deserialize(bData);
            return Support.EntityInserter.Submit(Support.Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), obj_PurchageRegisterMaster2B, ref webexception);
        }

        #endregion RegionEnd : 2B

        #region "IMPG"

            /// <summary>
            /// Reads a single IMPG purchase record by Id alone. The other IMPG reads in this region
            /// filter by assessee, premise and year instead.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_GetPurchaseImpgByID(long Id, ref BrasatiaException.BrasatiaException webexception)
            {
               return Support.PurchaseImpgByIdAccess.PurchaseIMPG_DALC_GetPurchaseImpgByID(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Id, ref webexception);
            }

            /// <summary>
            /// Most IMPG reads here pair PurchaseConnectionFactory's data-access object with a
            /// static Support access class and pass the month filters unchanged. The annual 2A read
            /// below uses Gstr2ConnectionFactory instead.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_GetPurchageIMPG(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
            return Support.PurchaseImpgAccess.PurchaseIMPG_DALC_GetPurchageIMPG(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// SEZ counterpart of PurchaseIMPG_DALC_GetPurchageIMPG, with identical parameters but
            /// a separate access class.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_GetPurchageIMPGSEZ(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
            return Support.PurchaseImpgSezAccess.PurchaseIMPG_DALC_GetPurchageIMPGSEZ(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// List form of the IMPG read, with the same filters as
            /// PurchaseIMPG_DALC_GetPurchageIMPG.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_GetPurchageIMPGList(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
            return Support.PurchaseImpgListAccess.PurchaseIMPG_DALC_GetPurchageIMPGList(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// Settled IMPG purchases for the given month.
            /// PurchaseIMPG_DALC_GetSatteledPurchaseIMPGSEZ below is its SEZ twin with the same
            /// parameters.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_GetSatteledPurchaseIMPG(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.SettledPurchaseImpgAccess.PurchaseIMPG_DALC_GetSatteledPurchaseIMPG(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// SEZ form of the settled IMPG read, through SettledPurchaseImpgSezAccess.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_GetSatteledPurchaseIMPGSEZ(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.SettledPurchaseImpgSezAccess.PurchaseIMPG_DALC_GetSatteledPurchaseIMPGSEZ(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }


            /// <summary>
            /// Comparison read for IMPG purchases in one month, through PurchaseDataCompAccess.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_Get2PurchageDataComp(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.PurchaseDataCompAccess.PurchaseIMPG_DALC_Get2PurchageDataComp(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// SEZ form of the comparison read, with the same filters.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_Get2PurchageDataCompSEZ(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.PurchaseDataCompSezAccess.PurchaseIMPG_DALC_Get2PurchageDataCompSEZ(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// IMPG purchase rows are deserialized and submitted to the PurchaseConnectionFactory
            /// target, the same one the IMPG reads use. PurchaseIMPG_DALC_UpdatePurchaseRegister
            /// sends the same byte format to EntityUpdater instead.
            /// </summary>
            public bool PurchaseIMPG_DALC_InsertPurchageIMPGData(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                List<GSTEntity.EntityPChild> obj_Purchase = Support.EntityListDeserializer.Deserialize(bData);
                return Support.EntityInserter.Submit(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), obj_Purchase, ref webexception);
            }

			#region REGION: IMPG - Settled P2A
            /// <summary>
            /// Annual 2A IMPG read that takes only the year. It uses Gstr2ConnectionFactory rather
            /// than the purchase factory used by the rest of this region.
            /// </summary>
            public DataSet PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPG(long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.Gstr2aImpgAnnualAccess.PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPG(Support.Gstr2ConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, ref webexception);
            }

    #region Annual

            /// <summary>
            /// Annual reads take a MonthFrom–MonthTo range within Fyear and pass both bounds
            /// unchanged. The bounds are not compared or checked at this layer.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_GetPurchageIMPGAnnually(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.PurchaseImpgAnnualAccess.PurchaseIMPG_DALC_GetPurchageIMPGAnnually(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
            }
            /// <summary>
            /// Annual actions read for the whole year, with no month range.
            /// </summary>
            public DataSet Get2PurchageDataAnnualActions(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.PurchaseAnnualActionsAccess.Get2PurchageDataAnnualActions(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            }
            /// <summary>
            /// Annual comparison read with the same range parameters as
            /// PurchaseIMPG_DALC_GetPurchageIMPGAnnually.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_Get2PurchageDataCompAnnually(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.PurchaseImpgCompAnnualAccess.PurchaseIMPG_DALC_Get2PurchageDataCompAnnually(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
            }

    #endregion
            /// <summary>
            /// Deserializes the same payload format as the IMPG insert but passes the rows to
            /// EntityUpdater.Update with the purchase data-access object.
            /// </summary>
            public bool PurchaseIMPG_DALC_UpdatePurchaseRegister(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                List<GSTEntity.EntityPChild> obj_Purchase = Support.EntityListDeserializer.Deserialize(bData);
                return Support.EntityUpdater.Update(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), obj_Purchase, ref webexception);
            }
			
			/// <summary>
			/// The Benum2 reads take double ids, like the composition reads below, unlike the long
			/// ids of the earlier IMPG reads.
			/// </summary>
			public DataSet PurchaseIMPG_DALC_GetBenum2Purchase(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.Benum2PurchaseAccess.PurchaseIMPG_DALC_GetBenum2Purchase(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// SEZ form of the Benum2 read, with the same parameters.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_GetBenum2PurchaseSEZ(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.Benum2PurchaseSezAccess.PurchaseIMPG_DALC_GetBenum2PurchaseSEZ(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// Dump form of the Benum2 read, through DumpBenum2PurchaseAccess.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_DumpGetbenum2Purchase(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.DumpBenum2PurchaseAccess.PurchaseIMPG_DALC_DumpGetbenum2Purchase(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }

            /// <summary>
            /// SEZ form of the Benum2 dump read.
            /// </summary>
            public DataSet PurchaseIMPG_DALC_DumpGetbenum2PurchaseSEZ(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return Support.DumpBenum2PurchaseSezAccess.PurchaseIMPG_DALC_DumpGetbenum2PurchaseSEZ(Support.PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
			
	#endregion REGION: IMPG
#endregion "IMPG"	
	
        #region COMOPOSITION DEALER
        /// <summary>
        /// The two composition-dealer reads in this region use CompositionProvider.
        /// GSTR2DumpGetInvoiceList_CompositionDealer below uses CompositionGstr2Provider instead.
        /// </summary>
        public DataSet GSTR4GetSettledInvoices_CompositionDealer(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.CompositionSettledInvoicesAccess.GSTR4GetSettledInvoices_CompositionDealer(Support.CompositionProvider.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// GSTR4A invoice list for one month, with the same filters and provider as the
        /// settled-invoice read above.
        /// </summary>
        public DataSet GSTR4AGetInvoiceListForCompositionDealer(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.CompositionInvoiceListAccess.GSTR4AGetInvoiceListForCompositionDealer(Support.CompositionProvider.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        #endregion
        
        /// <summary>
        /// Unlike the two composition reads above, this one gets its data-access object from
        /// CompositionGstr2Provider.
        /// </summary>
        public DataSet GSTR2DumpGetInvoiceList_CompositionDealer(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.CompositionDumpInvoiceAccess.GSTR2DumpGetInvoiceList_CompositionDealer(Support.CompositionGstr2Provider.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        

		
#region RCP - Composition Dealer
        /// <summary>
       /// To get the data from DB
       /// </summary>
        public DataSet GST4APurchageRegisterMaster_DALC_GetDataInvoiceslist_CompositionDealer(long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            // Reads through Gstr2ConnectionFactory with a TransactionType filter. It has the same
            // shape as GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslist but uses the GSTR-2
            // connection factory.
            return Support.Purchase4ACompositionAccess.GST4APurchageRegisterMaster_DALC_GetDataInvoiceslist_CompositionDealer(Support.Gstr2ConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
        }
#endregion RCP - Composition Dealer
		
#region "GSTR2A "
        /// <summary>
        /// Only formType 0 runs the query. Any other value returns the newly created DataSet with
        /// no tables and leaves webexception as the caller passed it. For example, formType 1 gives
        /// an empty DataSet, although a SummaryCacheDalc is still constructed. Carry2AData sits
        /// before the ref parameter here but after it in the SummaryCacheDalc call.
        /// </summary>
        public DataSet DALC_GetGSTR2ADrCrListMonthly(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType,int IsISD,int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Support.SummaryCacheDalc obj = new Support.SummaryCacheDalc(obj_GSTApplicatationClass);
            // Callers must pass 0 to get data. The same gate appears in each later method that
            // takes formType.
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2ADrCrListMonthly(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception, Carry2AData);
            // Clearing the local does not touch ds, which is returned whether or not the query
            // ran.
            obj = null;
            return ds;
        }

        /// <summary>
        /// There is no formType gate, so the compare read always runs. Carry2AData moves from
        /// before the ref parameter in this signature to after it in the call.
        /// </summary>
        public DataSet GSTR2_DbCr_DALC_GetDbCrListForCompareMonthly(double Assesseeid, double PremiseId, int Fyear, int MonthId, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.SummaryCacheDalc obj = new Support.SummaryCacheDalc(obj_GSTApplicatationClass);
            return obj.GSTR2_DbCr_DALC_GetDbCrListForCompareMonthly(Assesseeid, PremiseId, Fyear, MonthId, ref webexception, Carry2AData);
        }

        #region New Action logic
        /// <summary>
        /// New-logic twin of DALC_GetGSTR2ADrCrListMonthly. It also takes Carry2ADate and reads
        /// through ReportCacheDalc3 instead of SummaryCacheDalc, with the same formType 0 gate.
        /// </summary>
        public DataSet DALC_GetGSTR2ADrCrListMonthlyNew(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, int Carry2AData, int Carry2ADate, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2ADrCrListMonthlyNew(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception, Carry2AData, Carry2ADate);
            obj = null;
            return ds;
        }

        /// <summary>
        /// Item-level variant in which the ref parameter precedes Carry2AData and Carry2ADate in
        /// the public signature, so callers must pass those two after it. Only formType 0 queries.
        /// </summary>
        public DataSet DALC_GetGSTR2ADrCrListMonthlyItem(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            DataSet ds = new DataSet();
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2ADrCrListMonthlyItem(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception, Carry2AData, Carry2ADate);
            obj = null;
            return ds;
        }

        /// <summary>
        /// inEligiblePrd is forwarded last, after Carry2ADate, in ReportCacheDalc3's compare call.
        /// There is no formType gate.
        /// </summary>
        public DataSet GSTR2_DbCr_DALC_GetDbCrListForCompareMonthlyNew(double Assesseeid, double PremiseId, int Fyear, int MonthId, int Carry2AData, int Carry2ADate, int inEligiblePrd, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            return obj.GSTR2_DbCr_DALC_GetDbCrListForCompareMonthlyNew(Assesseeid, PremiseId, Fyear, MonthId, ref webexception, Carry2AData, Carry2ADate, inEligiblePrd);
        }

        /// <summary>
        /// Item-level compare read with the same parameter order as ReportCacheDalc3's method and
        /// no formType gate.
        /// </summary>
        public DataSet GSTR2_DbCr_DALC_GetDbCrListForCompareMonthlyItem(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            return obj.GSTR2_DbCr_DALC_GetDbCrListForCompareMonthlyItem(Assesseeid, PremiseId, Fyear, MonthId, ref webexception, Carry2AData, Carry2ADate);
        }
        #endregion
        /// <summary>
        /// Settled notes for the month through SummaryCacheDalc, gated on formType 0. Unlike the
        /// list read above, it takes long ids and no Carry2AData.
        /// </summary>
        public DataSet DALC_GetGSTR2AMonthlySettledNotes(long AssesseeId, long PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Support.SummaryCacheDalc obj = new Support.SummaryCacheDalc(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2AMonthlySettledNotes(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
            obj = null;
            return ds;
        }


        #region New Action logic
        /// <summary>
        /// ReportCacheDalc3 counterpart of DALC_GetGSTR2AMonthlySettledNotes, with the same gate
        /// and parameters.
        /// </summary>
        public DataSet DALC_GetGSTR2AMonthlySettledNotesNew(long AssesseeId, long PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2AMonthlySettledNotesNew(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
            obj = null;
            return ds;
        }    
        #endregion

        /// <summary>
        /// GSTR2 settled notes with no formType or IsISD parameter, so the query always runs.
        /// </summary>
        public DataSet GSTR2_DbCr_DALC_GetGSTR2MonthlySettledNotes(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.SummaryCacheDalc obj = new Support.SummaryCacheDalc(obj_GSTApplicatationClass);
            return obj.GSTR2_DbCr_DALC_GetGSTR2MonthlySettledNotes(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        #region New Action logic
        /// <summary>
        /// IsFrom2A2B defaults to 0, so callers that omit it send 0 to ReportCacheDalc3.
        /// </summary>
        public DataSet GSTR2_DbCr_DALC_GetGSTR2MonthlySettledNotesNew(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int IsFrom2A2B = 0)
        {
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            return obj.GSTR2_DbCr_DALC_GetGSTR2MonthlySettledNotesNew(Assesseeid, PremiseId, Fyear, MonthId, ref webexception, IsFrom2A2B);
        }
        #endregion

#endregion "GSTR2A "

#region RCP - Regular & SEZ
 
		/// <summary>
        /// To call the DALC
        /// </summary>
        public bool PurchaseRegisterMaster_DALC_InsertGeneric(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            // Uses GenericQueryDeserializer rather than EntityListDeserializer, so the payload
            // must hold a list of GST_GenericInsertQuery objects, not entity rows.
            List<GSTEntity.GST_GenericInsertQuery> obj_GST_GenericInsertQuery = Support.GenericQueryDeserializer.Deserialize_List_GenericQuery(bData);
            // The queries run through ReportCacheDalc3's own generic insert method rather than
            // through EntityInserter.Submit.
            Support.ReportCacheDalc3 obj_PurchageRegisterMaster_DALC = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            return obj_PurchageRegisterMaster_DALC.GST_2ADbCrNotes_DALC_InsertGeneric(obj_GST_GenericInsertQuery, ref webexception);
        }

        #region New Action logic
        /// <summary>
        /// nilexempt, Carry2AData, Carry2ADate and inEligiblePrd follow the ref parameter in the
        /// ReportCacheDalc3 call, in that order. There is no formType gate.
        /// </summary>
        public DataSet GSTR2AGetInvoiceListForMonthlyCompNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, int nilexempt, int Carry2AData, int Carry2ADate, int inEligiblePrd, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            return obj.GST_2ADbCrNotes_DALC_GetGSTR2AInvoiceListForMonthlyCompNew(AssesseeId, PremiseId, Fyear, MonthId, ref webexception, nilexempt, Carry2AData, Carry2ADate, inEligiblePrd);
        }

        /// <summary>
        /// Item-level comparison read. Carry2AData and Carry2ADate come after the ref parameter
        /// both here and in the call.
        /// </summary>
        public DataSet GSTR2AGetInvoiceListForMonthlyCompItem(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            return obj.GST_2ADbCrNotes_DALC_GetGSTR2AInvoiceListForMonthlyCompItem(AssesseeId, PremiseId, Fyear, MonthId, ref webexception, Carry2AData, Carry2ADate);
        }


        /// <summary>
        /// Approval list gated on formType 0 through ReportCacheDalc3. Any other value returns an
        /// empty DataSet.
        /// </summary>
        public DataSet GSTR2GetInvoiceListForMonthlyApprovalNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, int Carry2AData, int Carry2ADate, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2InvoiceListForMonthlyApprovalNew(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception, Carry2AData, Carry2ADate);
            obj = null;
            return ds;
        }

        /// <summary>
        /// Calls ReportCacheDalc3's GSTR2A approval-list method, whereas
        /// GSTR2GetInvoiceListForMonthlyApprovalNew calls the GSTR2 one. It passes only the ids,
        /// year and month, with no formType gate.
        /// </summary>
        public DataSet GetGSTR2AInvoicelistFor2B(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            return obj.GST_2ADbCrNotes_DALC_GetGSTR2AInvoiceListForMonthlyApprovalNew(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            
        }

        /// <summary>
        /// Item-level approval list with the same formType 0 gate. Carry2AData and Carry2ADate
        /// trail the ref parameter.
        /// </summary>
        public DataSet GSTR2GetInvoiceListForMonthlyApprovalItem(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            DataSet ds = new DataSet();
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2InvoiceListForMonthlyApprovalItem(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception, Carry2AData, Carry2ADate);
            obj = null;
            return ds;
        }
        #endregion
        /// <summary>
        /// SummaryCacheDalc comparison read. It lacks the Carry2ADate and inEligiblePrd that
        /// GSTR2AGetInvoiceListForMonthlyCompNew forwards.
        /// </summary>
        public DataSet GSTR2AGetInvoiceListForMonthlyComp(double AssesseeId, double PremiseId, int Fyear, int MonthId, int nilexempt, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.SummaryCacheDalc obj = new Support.SummaryCacheDalc(obj_GSTApplicatationClass);
            return obj.GST_2ADbCrNotes_DALC_GetGSTR2AInvoiceListForMonthlyComp(AssesseeId, PremiseId, Fyear, MonthId, ref webexception, nilexempt, Carry2AData);
        }

        /// <summary>
        /// SummaryCacheDalc approval list, gated on formType 0. Any other value returns an empty
        /// DataSet.
        /// </summary>
        public DataSet GSTR2GetInvoiceListForMonthlyApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Support.SummaryCacheDalc obj = new Support.SummaryCacheDalc(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2InvoiceListForMonthlyApproval(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception, Carry2AData);
            obj = null;
            return ds;
        }

        /// <summary>
        /// Settled GSTR2 invoices for the month, with no gate or extra flags.
        /// </summary>
        public DataSet GSTR2GetSettledMonthlyInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.SummaryCacheDalc obj = new Support.SummaryCacheDalc(obj_GSTApplicatationClass);
            return obj.GST_2ADbCrNotes_DALC_GetGSTR2SettledMonthlyInvoices(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        #region New Action logic

        /// <summary>
        /// IsForm2B is passed before the ref parameter, matching ReportCacheDalc3's call order.
        /// There is no formType gate.
        /// </summary>
        public DataSet GSTR2GetSettledMonthlyInvoicesNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsForm2B, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            return obj.GST_2ADbCrNotes_DALC_GetGSTR2SettledMonthlyInvoicesNew(AssesseeId, PremiseId, Fyear, MonthId, IsForm2B, ref webexception);
        }

        /// <summary>
        /// Settled GSTR2A invoices through ReportCacheDalc3, gated on formType 0 and filtered by
        /// IsISD.
        /// </summary>
        public DataSet GSTR2AGetSettledMonthlyInvoicesNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Support.ReportCacheDalc3 obj = new Support.ReportCacheDalc3(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2ASettledMonthlyInvoicesNew(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception);
            obj = null;
            return ds;
        }
        #endregion

        /// <summary>
        /// SummaryCacheDalc form of the settled GSTR2A read, with the same formType 0 gate and the
        /// same IsISD filter.
        /// </summary>
        public DataSet GSTR2AGetSettledMonthlyInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            Support.SummaryCacheDalc obj = new Support.SummaryCacheDalc(obj_GSTApplicatationClass);
            if (formType == 0)
                ds = obj.GST_2ADbCrNotes_DALC_GetGSTR2ASettledMonthlyInvoices(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception);
            obj = null;
            return ds;
        }

#endregion RCP - Regular & SEZ
    }
}
