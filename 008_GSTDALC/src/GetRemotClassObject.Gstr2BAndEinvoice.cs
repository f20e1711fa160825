/*
 * Facade methods for GSTR-2B approval lists, e-invoice sale and debit/credit registers, quarterly
 * GSTR-3B and ISD queries, GSTR-8, user lock settings, IMPG/SEZ purchases, e-way outward supply
 * and report templates. Each method creates a connection or DALC object from
 * obj_GSTApplicatationClass through a factory. It then passes that object and the caller's
 * arguments to a static query, inserter or updater. Methods taking a byte[] first turn it into a
 * List<EntityPChild> or a list of generic queries, then insert or update; the rest return a
 * DataSet. Errors come back through the ref WebtelException, and the application object is the
 * only field these methods read.
 */
using System.Collections.Generic;
using System.Data;

using GSTEntity;
using Support;

namespace GSTDALC
{
    public partial class GetRemotClassObject
    {
        /// <summary>
        /// Remoting entry points: each method builds its connection or helper object from the
        /// caller's application context and delegates. Nothing is cached between calls.
        /// </summary>
        public DataSet GSTR2DumpGetInvoiceMonthlyList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // The summary DALC is built per call from the facade's application object.
            // webexception is passed by ref, so if the callee replaces it, the caller sees the new
            // object.
            SummaryCacheDalc summaryDalc = new SummaryCacheDalc(obj_GSTApplicatationClass);
            return summaryDalc.GSTR2DumpGetInvoiceMonthlyList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// IsFrom2A2B defaults to 0, so existing callers that omit it keep their behaviour.
        /// </summary>
        public DataSet GSTR2DumpGetInvoiceMonthlyListNew(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception, int IsFrom2A2B = 0)
        {
            // This variant goes through ReportCacheDalc3 rather than SummaryCacheDalc, and
            // IsFrom2A2B is forwarded as the last argument to match the callee's order.
            ReportCacheDalc3 reportDalc = new ReportCacheDalc3(obj_GSTApplicatationClass);
            return reportDalc.GSTR2DumpGetInvoiceMonthlyListNew(AssesseeId, PremiseId, Fyear, MonthId, ref webexception, IsFrom2A2B);
        }

        /// <summary>
        /// Only formType 0 runs a query; any other value returns the empty data set from the
        /// factory.
        /// </summary>
        public DataSet GSTR2BGetInvoiceListForMonthlyApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref WebtelException.WebtelException webexception, int[] distinctReturnPrd_2B)
        {
            // Seeding ds_select from DataSetFactory means that, when formType is not 0, the caller
            // gets this seed object rather than null.
            DataSet ds_select = DataSetFactory.Create();
            SummaryCacheDalc summaryDalc = new SummaryCacheDalc(obj_GSTApplicatationClass);
            // The summary object above is built whatever the form type, even when it is not used.
            if (formType == 0)
            {
                // formType only gates the call and is not forwarded. IsISD and
                // distinctReturnPrd_2B go through unchanged. For example, formType 0 runs the
                // query, while formType 2 returns the seed from DataSetFactory.
                ds_select = summaryDalc.GSTR2BGetInvoiceListForMonthlyApproval(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception, distinctReturnPrd_2B);
            }
            return ds_select;
        }

        /// <summary>
        /// Debit and credit counterpart of the approval list, with the same formType 0 rule.
        /// </summary>
        public DataSet DALC_GetGSTR2BDrCrListMonthly(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref WebtelException.WebtelException webexception, int[] distinctReturnPrd_2B)
        {
            // Same seeding as the invoice list above, so when formType is not 0 the caller gets
            // the factory data set rather than null.
            DataSet ds_select = DataSetFactory.Create();
            SummaryCacheDalc summaryDalc = new SummaryCacheDalc(obj_GSTApplicatationClass);
            if (formType == 0)
            {
                // As with the invoice list, formType is not forwarded. Monthid, IsISD and the 2B
                // return periods go to the debit/credit query unchanged.
                ds_select = summaryDalc.DALC_GetGSTR2BDrCrListMonthly(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception, distinctReturnPrd_2B);
            }
            return ds_select;
        }

        /// <summary>
        /// The byte array is deserialized into entity rows and inserted through the purchase
        /// connection. The result is the inserter's success flag.
        /// </summary>
        public bool SaleRegisterMasterEinv_DALC_InsertSaleEinv(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            // Every EntityInserter.Submit call in this file takes the connection first, then the
            // entity list, then webexception.
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // The connection comes from PurchaseConnectionFactory.GetDALClass, not from
            // SaleRegisterEinvConnectionFactory, which the two e-invoice reads below use.
            return EntityInserter.Submit(PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        public DataSet SaleRegisterMasterEinv_DALC_GetInvoiceList(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // The invoice list and the sale master below each open their own connection from
            // SaleRegisterEinvConnectionFactory.Create.
            return EinvoiceListQuery.GetInvoicelist(SaleRegisterEinvConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet SaleRegisterMasterEinv_DALC_GetSaleMaster(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return EinvoiceSaleRegisterQuery.GetSaleRegisterMasterData(SaleRegisterEinvConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public bool GST_DebitCreditNoteMasterEinv_DALC_InsertCrDr(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // Deserializes the client's bytes, then inserts through a new connection from
            // DebitCreditConnectionFactory.
            return EntityInserter.Submit(DebitCreditConnectionFactory.Create(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        /// <summary>
        /// Same insert as the byte-array overload, for callers that already hold the entity list.
        /// </summary>
        public bool GST_DebitCreditNoteMasterEinv_DALC_InsertCrDr2(List<EntityPChild> CrDrlst, ref WebtelException.WebtelException webexception)
        {
            // Skips deserialization but uses the same connection factory and Submit call as the
            // byte-array form, so both write through the same kind of connection.
            return EntityInserter.Submit(DebitCreditConnectionFactory.Create(obj_GSTApplicatationClass), CrDrlst, ref webexception);
        }

        public DataSet GST_DebitCreditNoteMasterEinv_DALC_GetDbCrList(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // The debit/credit list and the note master below share DebitCreditConnectionFactory
            // with the two insert methods above.
            return DebitCreditListQuery.GetDbCrList(DebitCreditConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet GST_DebitCreditNoteMasterEinv_DALC_GetDrCrNoteMaster(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return DebitCreditMasterQuery.GetDebitCreditNoteMasterData(DebitCreditConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// The quarterly variants take the month as a string, not an int, and pass it through
        /// unchanged.
        /// </summary>
        public DataSet PurchageRegisterMaster_DALC_GetGSTR3BValidationDataQuarterly(long Assesseeid, long PremiseId, int Fyear, string MonthId, string StateCode, ref WebtelException.WebtelException webexception)
        {
            // StateCode is forwarded to the GSTR-3B quarterly validation on a Gstr2 connection.
            // The month stays a string.
            return GstrValidationQuery.GetGSTR3BValidationDataQuarterly(Gstr2ConnectionFactory.Create(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, StateCode, ref webexception);
        }

        public DataSet InwsupfromISD_DALC_GetDataPartylist_Quarterly(double Assesseeid, double PremiseId, string Monthid, int Fyear, ref WebtelException.WebtelException webexception)
        {
            // Monthid is passed before Fyear here, which is the reverse of most methods in this
            // file. Keep that order when calling PartyListQuery.
            return PartyListQuery.GetDataPartylistQuarterly(InwsupfromIsdConnectionFactory.Create(obj_GSTApplicatationClass), Assesseeid, PremiseId, Monthid, Fyear, ref webexception);
        }

        public DataSet GSTR3BAmmendment_remote_Quarterly(int Fyear, string Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, ref WebtelException.WebtelException webexception)
        {
            // ProcName goes to the amendment query unchanged. This call uses the same
            // InwsupfromIsd connection factory as the party list above.
            return Gstr3bAmendmentQuery.GSTR3BAmmendment_DALC_Quarterly(InwsupfromIsdConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, Month, ProcName, GSTAsseessId, GSTPremiseId, Premisestatecode, ref webexception);
        }

        public DataSet DALC_GetAdjustmentOfITCDataQuarterly(long AssesseeId, long PremiseID, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            // The quarterly ITC adjustment runs on a connection from
            // AdjustmentOfItcConnectionFactory, with MonthId as a string.
            return ItcAdjustmentQuery.GetDataQuarterly(AdjustmentOfItcConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseID, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Quarterly ISD credit list on an ISD connection. Here webexception is not the last
        /// argument passed to the query.
        /// </summary>
        public DataSet GetGSTR_ISDCredit_DALC_GetISD_Quarterly(double Assesseeid, double PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            // Also passes a fixed resource value as the final argument.
            return IsdCreditQuery.GetGSTRISDListQuarterly(IsdConnectionFactory.Create(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, ref webexception, EncodedResourceLoader.cbe(58924));
        }

        public DataSet GST_GSTR8_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            // The GSTR-8 read and the GSTR-8 insert below both build their connection from
            // Gstr8ConnectionFactory.
            return Gstr8Query.GetCurrentMonthData(Gstr8ConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        /// <summary>
        /// Accepts serialized GSTR8 rows and inserts them through the GSTR8 connection.
        /// </summary>
        public bool GST_GSTR8_DALC(byte[] Gstr8Data, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(Gstr8Data);
            // The insert result is Submit's flag. Any detail of a failure is reported through
            // webexception.
            return EntityInserter.Submit(Gstr8ConnectionFactory.Create(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        public bool GST_UserLockSettingMaster_DALC_InsertGST_SettingMaster(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // Lock settings are written through UserLockConnectionFactory, which the three lock
            // and unlock reads below also use.
            return EntityInserter.Submit(UserLockConnectionFactory.Create(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        public DataSet GST_UserLockSettingMaster_DALC_GetDataGST_SettingMasterList(long UserID, long pmb_AssessId, long pmb_PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            // The lock list is filtered by UserID, assessee, premise, Fyear and Monthid.
            return SettingMasterQuery.GetDataGST_UserLockMasterList(UserLockConnectionFactory.Create(obj_GSTApplicatationClass), UserID, pmb_AssessId, pmb_PremiseId, Fyear, Monthid, ref webexception);
        }

        public DataSet GST_UserUnlockSettingMaster_DALC_GetDataGST_SettingMasterList(long UserID, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            // The unlock list takes no assessee or premise, only UserID, Fyear and Monthid.
            return UserUnlockQuery.GetDataGST_UserUnLockMasterList(UserLockConnectionFactory.Create(obj_GSTApplicatationClass), UserID, Fyear, Monthid, ref webexception);
        }

        public DataSet GST_UserUnlockSettingMaster_DALC_GetDataGST_getUserList(ref WebtelException.WebtelException webexception)
        {
            // The user list takes no filter at all; only the error object is passed.
            return UserListQuery.GetDataGST_GetUserList(UserLockConnectionFactory.Create(obj_GSTApplicatationClass), ref webexception);
        }

        public bool PurchaseIMPG_DALC_InsertPurchageIMPG_2BData(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // The IMPG 2B insert, update and list all build their connection from
            // PurchaseImpgConnectionFactory.
            return EntityInserter.Submit(PurchaseImpgConnectionFactory.Create(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        /// <summary>
        /// Updates existing rows instead of inserting them, over the same connection as the insert
        /// above.
        /// </summary>
        public bool PurchaseIMPG_DALC_UpdatePurchaseIMPG2B_Data(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // EntityUpdater.Update takes the same connection, list and error arguments as Submit,
            // but changes existing rows.
            return EntityUpdater.Update(PurchaseImpgConnectionFactory.Create(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        public DataSet PurchaseIMPG2B_DALC_GetPurchaseIMPG2bList(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // Monthly IMPG 2B list for one assessee, premise, Fyear and MonthId.
            return PurchaseImpg2bQuery.GetPurchageIMPG_2BList(PurchaseImpgConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public bool GST_EwayOutwardSupply_DALC_InsertEwayOutwardSupply(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // The e-way insert, update and both e-way reads each create a connection from
            // EwayConnectionFactory.
            return EntityInserter.Submit(EwayConnectionFactory.Create(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        /// <summary>
        /// The byte-array overload updates rows; the overload that takes ids below queries instead,
        /// despite sharing this name.
        /// </summary>
        public bool GST_EwayOutwardSupply_UpdateEwayOutwardSupply(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // The rows come from the same deserializer as the insert above. They are passed to
            // EntityUpdater rather than EntityInserter.
            return EntityUpdater.Update(EwayConnectionFactory.Create(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        /// <summary>
        /// Overload chosen by its argument types; it returns data and does not write.
        /// </summary>
        public DataSet GST_EwayOutwardSupply_UpdateEwayOutwardSupply(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // The name says update, but the body only calls EwayUpdateQuery.GetDataEwaylist and
            // returns its data set.
            return EwayUpdateQuery.GetDataEwaylist(EwayConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet GST_EwayOutwardSupply_GetDataEwayMonthly(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // The monthly e-way data uses the same four filter values as the list above.
            return EwayMonthlyQuery.GetDataEwayMonthly(EwayConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet CHECKDATACDNB2B2B(long AssesseeId, long PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            // The CDN/B2B check and its accounting variant below both run on an InwsupfromIsd
            // connection, with the month as a string.
            return CdnB2bCheckQuery.CHECKDATACDNB2B2B(InwsupfromIsdConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet CHECKDATACDNB2B2BAcct(long AssesseeId, long PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            return CdnB2bAcctCheckQuery.CHECKDATACDNB2B2BAcct(InwsupfromIsdConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Carry2BData and Carry2BDate are passed after webexception, matching the callee's
        /// parameter order.
        /// </summary>
        public DataSet GST2BPurchage_DALC_Get2BInvoiceListMonthlyComparision(long Assesseeid, long PremiseId, int Fyear, int MonthId, int IsISD, int Carry2BData, int Carry2BDate, ref WebtelException.WebtelException webexception)
        {
            // The 2B comparison and approval calls use Gstr2BConnectionFactory.GetDALClass rather
            // than a Create method.
            return Gstr2BComparisonQuery.Get2BInvoiceListMonthlyComparision(Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, IsISD, ref webexception, Carry2BData, Carry2BDate);
        }

        public DataSet GST2BPurchage_DALC_Get2BDrCrListMonthlyComparision(long Assesseeid, long PremiseId, int Fyear, int MonthId, int IsISD, int Carry2BData, int Carry2BDate, ref WebtelException.WebtelException webexception)
        {
            // The debit/credit comparison mirrors the invoice one above, with the same argument
            // order and the same connection.
            return Gstr2BDrCrComparisonQuery.Get2BDrCrListMonthlyComparision(Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, IsISD, ref webexception, Carry2BData, Carry2BDate);
        }

        /// <summary>
        /// Deserializes generic query objects rather than entity rows and runs them through the
        /// executor on the 2B connection.
        /// </summary>
        public bool GST2BPurchage_DALC_InsertGeneric(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            // The bytes are read by GenericQueryDeserializer as GST_GenericInsertQuery objects,
            // not through EntityListDeserializer.
            List<GST_GenericInsertQuery> queryList = GenericQueryDeserializer.Deserialize_List_GenericQuery(bData);
            // The query list and webexception go to GenericQueryExecutor on the 2B connection, and
            // its flag is returned.
            return GenericQueryExecutor.Get2BInsertPurchaseDynamicQrydata(Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), queryList, ref webexception);
        }

        /// <summary>
        /// Carry2AData and Carry2ADate come after webexception both here and in the call.
        /// </summary>
        public DataSet GST2BPurchage_DALC_InvoiceListForMonthlyApprovalItem(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
        {
            // The invoice approval items and the debit/credit items below take double ids, while
            // the settled-notes query takes long.
            return Invoice2AItemQuery.Get2BInvoicelistForApprovalItems(Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception, Carry2AData, Carry2ADate);
        }

        public DataSet GST2BPurchage_DALC_DrCrListForMonthlyApprovalItem(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
        {
            return DrCr2AItemQuery.Get2BDrCrlistForApprovalItems(Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception, Carry2AData, Carry2ADate);
        }

        public DataSet GST2BPurchage_DALC_Get2B_SettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception)
        {
            // Settled invoices take no carry flags, only the period and IsISD.
            return Settled2BInvoiceQuery.Get2B_SettledInvoices(Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception);
        }

        public DataSet GST2BPurchage_DALC_Get2B_SettledNotes(long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception)
        {
            // Settled notes mirror settled invoices, but with long ids.
            return Settled2BNoteQuery.Get2B_SettledNotes(Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception);
        }

        public bool GST2BPurchage_DALC_UpdatePurchaseRegister2B(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // The 2B purchase register update sends the deserialized rows to EntityUpdater on the
            // 2B connection.
            return EntityUpdater.Update(Gstr2BConnectionFactory.GetDALClass(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        /// <summary>
        /// queryType alone selects the report query, with no taxpayer or period filter.
        /// </summary>
        public DataSet TemplateUtility_DALC_GetDynamicReportData(int queryType, ref WebtelException.WebtelException webexception)
        {
            // A DatabaseInitializer is built per call from the application object and answers the
            // dynamic report request.
            DatabaseInitializer databaseInitializer = new DatabaseInitializer(obj_GSTApplicatationClass);
            return databaseInitializer.GetDynamicReportData(queryType, ref webexception);
        }

        public DataSet PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPGSEZ(long Assesseeid, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            // Annual IMPG/SEZ data for GSTR-2A, on a Gstr2 connection, filtered by Fyear only with
            // no month.
            return Gstr2AAnnualQuery.GetGSTR2ADataAnnualyIMPGSEZ(Gstr2ConnectionFactory.Create(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, ref webexception);
        }

        /// <summary>
        /// MonthFrom and MonthTo bound a month range within one financial year.
        /// </summary>
        public DataSet PurchaseIMPG_DALC_GetPurchageIMPGSEZAnnually(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref WebtelException.WebtelException webexception)
        {
            // MonthFrom and MonthTo are forwarded as given, with no check here on their order or
            // range.
            return PurchaseImpgSezAnnualQuery.GetPurchageIMPGSEZAnnually(PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
        }

        public DataSet Get2PurchageDataAnnualActionsIMPGSEZ(long AssesseeId, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            // Annual IMPG/SEZ action data takes no month bounds. It uses the same purchase
            // connection as the calls above and below.
            return PurchaseImpgSezAnnualActionsQuery.Get2PurchageDataAnnualActionsIMPGSEZ(PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public DataSet PurchaseIMPG_DALC_Get2PurchageDataCompAnnuallyIMPGSEZ(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref WebtelException.WebtelException webexception)
        {
            // The annual comparison takes the same month-range arguments as
            // GetPurchageIMPGSEZAnnually above.
            return PurchaseImpgSezCompAnnualQuery.Get2PurchageDataCompAnnuallyIMPGSEZ(PurchaseConnectionFactory.GetDALClass(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
        }

        public bool GST_ReportTemplate_DALC_InsertReportBytes(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> entityList = EntityListDeserializer.Deserialize(bData);
            // The byte-array form deserializes first. The list form below submits a list it
            // already holds, through the same factory.
            return EntityInserter.Submit(ReportTemplateConnectionFactory.Create(obj_GSTApplicatationClass), entityList, ref webexception);
        }

        public bool GST_ReportTemplate_DALC_InsertReport(List<EntityPChild> ReportTemplateList, ref WebtelException.WebtelException webexception)
        {
            return EntityInserter.Submit(ReportTemplateConnectionFactory.Create(obj_GSTApplicatationClass), ReportTemplateList, ref webexception);
        }

        public DataSet GST_ReportTemplate_DALC_GetReportData(long AssesseeId, long PremiseId, int QueryType, int ReportType, ref WebtelException.WebtelException webexception)
        {
            // Report data is chosen by QueryType and ReportType for an assessee and premise,
            // without Fyear or MonthId.
            return ReportDataQuery.GetReportData(ReportTemplateConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, QueryType, ReportType, ref webexception);
        }

        /// <summary>
        /// ProcName is passed through as given, and is used together with QueryType and ReportType.
        /// </summary>
        public DataSet GST_ReportTemplate_DALC_GetReportDataProc(long AssesseeId, long PremiseId, int Fyear, int MonthId, string ProcName, int QueryType, int ReportType, ref WebtelException.WebtelException webexception)
        {
            // The procedure form adds Fyear, MonthId and ProcName, on the same ReportTemplate
            // connection factory.
            return ReportDataProcQuery.GetReportDataProc(ReportTemplateConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ProcName, QueryType, ReportType, ref webexception);
        }
    }
}
