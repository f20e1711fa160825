/*
 * Exposes advance tax adjustment, GSTR1/GSTR2/GSTR4 return and print data, purchase register, TDS,
 * debit/credit note and ISD credit operations as methods on a MarshalByRefObject, so a remote
 * caller can invoke them. Almost every method has the same shape: it builds a data-access object
 * from obj_GSTApplicatationClass, either through a Support factory or resolver or with `new`, and
 * passes that object and its own arguments to one Support helper. The caller's webexception is
 * passed on by reference, so whatever the helper assigns to it is what the caller sees. Write
 * methods that take a Byte[] first rebuild a List<EntityPChild> with EntityListDeserializer, then
 * hand it to EntityInserter or EntityUpdater. A few reads turn their DataSet into a Byte[] before
 * returning it. No method keeps an object between calls; a new data-access object is made on each
 * call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters;
using System.Runtime.Serialization.Formatters.Binary;
using GSTEntity;
using Support;

namespace GSTDALC
{
    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {        
        #region GST_AdvanceAdjustment_DALC
        /// <summary>
        /// Reads advance tax adjustment data for one financial year, month, assessee, premise and
        /// party, narrowed by FormType. AdvanceAdjustmentConnectionFactory builds a new data-access
        /// object from obj_GSTApplicatationClass on every call, and AdvanceTaxAdjustmentQuery
        /// receives it together with the unchanged arguments. The ids arrive as double and are
        /// forwarded without conversion.
        /// </summary>
        public DataSet GST_AdvanceAdjustment_DALC_GetDataAdvanceTaxAdjustment(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceTaxAdjustmentQuery.GetDataAdvanceTaxAdjustment(Support.AdvanceAdjustmentConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType, ref webexception);
        }
        /// <summary>
        /// Deletes one adjustment by AdjustId. The bool from AdvanceAdjustmentDeleter is returned
        /// as is, and this wrapper adds no check of its own on an id of zero or an id that does not
        /// exist.
        /// </summary>
        public bool GST_AdvanceAdjustment_DALC_DeletebyId(Int64 AdjustId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceAdjustmentDeleter.DeletebyId(Support.AdvanceAdjustmentConnectionFactory.Create(obj_GSTApplicatationClass), AdjustId, ref webexception);
        }
        /// <summary>
        /// The caller sends the adjustment entities as bytes. EntityListDeserializer rebuilds them
        /// as a List&lt;EntityPChild&gt;, and EntityUpdater then applies them through an object
        /// from the same factory used by the reads above. The bytes must be in the binary layout
        /// that ReadFromBinaryFormat expects, or the list cannot be rebuilt.
        /// </summary>
        public bool gst_advanceadjustment_DALC_Update(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityUpdater.Update(Support.AdvanceAdjustmentConnectionFactory.Create(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }
        /// <summary>
        /// Checks a document number against one assessee and premise. The answer comes back as a
        /// DataSet rather than a bool, so callers decide "adjusted or not" from the rows they get
        /// back.
        /// </summary>
        public DataSet gst_advanceadjustment_DALC_IsDocumentAdjusted(double Assesseeid, double PremiseId, string DocumentNo, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.DocumentAdjustmentChecker.IsDocumentAdjusted(Support.AdvanceAdjustmentConnectionFactory.Create(obj_GSTApplicatationClass), Assesseeid, PremiseId, DocumentNo, ref webexception);
        }

        /// <summary>
        /// Unlike the other reads in this region, this one takes the assessee and premise ids as
        /// Int64 and the period last. masterType is passed through unchanged to
        /// AdvanceTaxSaleQuery.
        /// </summary>
        public DataSet GST_AdvanceAdjustment_DALC_GetAdvanceTaxSaleProc(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, int masterType, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceTaxSaleQuery.GetAdvanceTaxSaleProc(Support.AdvanceAdjustmentConnectionFactory.Create(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, masterType, ref webexception);
        }

        #endregion GST_AdvanceAdjustment_DALC

        /// <Print_GSTReport start  />
        #region GST1Return_Qutertly
        public DataSet Print_GSTReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPNameQutertly(int Fyear, int Month, int args_month1, string ProcName, string StateCode, Int64 AssesseeId, Int64 PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            // Quarterly print read with the same shape as the monthly one below, plus args_month1
            // as a second month value. It goes to GstrPrintQuery rather than PrintByUspQuery. All
            // month values, ProcName and StateCode are forwarded exactly as given, with no range
            // check here.
            return Support.GstrPrintQuery.GetDataPrint_GSTReport_GetDataSet_ByUSPName(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, Month, args_month1, ProcName, StateCode, AssesseeId, PremiseID, ref webexception);

        }
        #endregion  GST1Return_Qutertly

        #region GST1Return
        /// <summary>
        /// Monthly print read. Every method from here down to Get_RemoteUpdateToUnregister gets its
        /// data-access object from PrintReportConnectionFactory, so a change to that factory
        /// affects all of them at once.
        /// </summary>
        public DataSet Print_GSTReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, Int64 AssesseeId, Int64 PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PrintByUspQuery.GetDataPrint_GSTReport_GetDataSet_ByUSPName(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, Month, ProcName, StateCode, AssesseeId, PremiseID, ref webexception);

        }

        /// <summary>
        /// Produces GSTR1 JSON data for a single month. Unlike the print read above, assessee and
        /// premise arrive as double, not Int64. Gstr1JsonGenerator receives them unchanged.
        /// </summary>
        public DataSet Print_GSTReport_DALC_GSTR1JsonGenerate(int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1JsonGenerator.GSTR1JsonGenerate(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }

        /// <summary>
        /// Quarterly JSON variant with the period given as Start_Month and End_Month instead of a
        /// single month. Nothing here checks that Start_Month is not after End_Month; both values
        /// are passed through untouched.
        /// </summary>
        public DataSet Print_GSTReport_DALC_GSTR1JsonGenerateQtrly(int Fyear, int Start_Month, int End_Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1JsonQuarterlyGenerator.GSTR1JsonGenerateQtrly(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, Start_Month, End_Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }
        /// <summary>
        /// The only GSTR1 call in this region with no assessee or premise argument.
        /// Gstr1FileJsonWriter receives just the year, month, ProcName and StateCode.
        /// </summary>
        public DataSet Print_GSTReport_DALC_GSTR1FileJson(int Fyear, int Month, string ProcName, string StateCode,ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1FileJsonWriter.GSTR1FileJson(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), Fyear,Month, ProcName,StateCode, ref webexception);
        }

        /// <summary>
        /// Records the filing state against a transaction id. IsFiled and IsError are plain ints
        /// forwarded to Gstr1FiledStatusUpdater, so any meaning given to their values is decided
        /// there.
        /// </summary>
        public bool Print_GSTReport_DALC_UpdateIsFiled(string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1FiledStatusUpdater.UpdateIsFiled(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), TxnID, IsFiled, IsError, ref webexception);
        }
       
        /// <summary>
        /// GSTR2 counterpart of the call above, with an identical parameter list. Only the updater
        /// class differs, so a change to one of these filing-state signatures usually needs the
        /// same change in all three.
        /// </summary>
        public bool Print_GSTReport_DALC_UpdateGSTR2IsFiled(string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr2FiledStatusUpdater.UpdateGSTR2IsFiled(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), TxnID, IsFiled, IsError, ref webexception);
        }

        /// <summary>
        /// GSTR4 counterpart of the two filing-state updates above. It is forwarded to
        /// Gstr4FiledStatusUpdater with the same TxnID, IsFiled and IsError values.
        /// </summary>
        public bool Print_GSTReport_DALC_UpdateGSTR4IsFiled(string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr4FiledStatusUpdater.UpdateGSTR4IsFiled(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), TxnID, IsFiled, IsError, ref webexception);
        }

        /// <summary>
        /// Reads GSTR1 reconciliation data for one month. It uses the double ids and the
        /// single-month shape of the JSON generator above.
        /// </summary>
        public DataSet Print_GSTReport_DALC_GSTR1ReconcileData(int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1ReconcileReader.GSTR1ReconcileData(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);

        }
        /// <summary>
        /// Updates GSTR1 data for a month range and ties it to TxnID. PremiseState is forwarded in
        /// the place that the reads call StateCode.
        /// </summary>
        public bool Print_GSTReport_DALC_UpdateGSTR1Data(Int64 AssesseeId, Int64 Premiseid, int Fyear, int StartMonthId, int EndMonth, string TxnID, string ProcName, string PremiseState, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1DataUpdater.UpdateGSTR1Data(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, Premiseid, Fyear, StartMonthId, EndMonth, TxnID, ProcName, PremiseState, ref webexception);
        }
        
        #endregion  GST1Return
        #region GST_GSTR1_NEW
        /// <summary>
        /// Newer JSON generator that takes a month range, where
        /// Print_GSTReport_DALC_GSTR1JsonGenerate takes a single month. Apart from that range, its
        /// arguments match that method.
        /// </summary>
        public DataSet Print_GSTReport_DALC_GSTR1JsonGenerateNew(int Fyear, int StartMonth, int EndMonth, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1JsonNewGenerator.GSTR1JsonGenerateNew(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }
        /// <summary>
        /// Same range and identifiers as UpdateGSTR1Data but without a TxnID. Gstr1ReconcileUpdater
        /// therefore gets nothing that links the update to a filing transaction.
        /// </summary>
        public bool Print_GSTReport_DALC_UpdateGSTR1Reconcile(Int64 AssesseeId, Int64 Premiseid, int Fyear, int StartMonthId, int EndMonth, string ProcName, string PremiseState, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1ReconcileUpdater.UpdateGSTR1Reconcile(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, Premiseid, Fyear, StartMonthId, EndMonth, ProcName, PremiseState, ref webexception);
        }

        /// <summary>
        /// Range-based reconcile read. Here the ids are Int64, while the single-month reconcile
        /// read above takes double, so callers must pass the matching type for each one.
        /// </summary>
        public DataSet Print_GSTReport_DALC_GetDataGSTR1Reconcile(int Fyear, int StartMonth, int EndMonth, string ProcName, Int64 GSTAsseessId, Int64 GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr1ReconcileDataReader.GetDataGSTR1Reconcile(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), Fyear, StartMonth, EndMonth, ProcName, GSTAsseessId, GSTPremiseId, ref webexception);

        }
        #endregion GST_GSTR1_NEW

        /// <summary>
        /// Takes invoiceid as an int, where most invoice ids elsewhere are Int64. Action is
        /// forwarded untouched to UnregisterUpdater. It shares the print factory even though it
        /// sits outside the print regions, and it returns the helper's DataSet.
        /// </summary>
        public DataSet Get_RemoteUpdateToUnregister(int invoiceid, int Action, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.UnregisterUpdater.UpdateToUnregister(Support.PrintReportConnectionFactory.Create(obj_GSTApplicatationClass), invoiceid, Action, ref webexception);

        }

        #region GSTR2 Report

        /// <summary>
        /// GSTR2 print read. The data-access object comes from Gstr2ContextResolver rather than the
        /// print factory, and args_MasterType is an extra filter passed through to Gstr2PrintQuery.
        /// </summary>
        public DataSet Print_GSTR2Report_DALC_GetDataPrint_GSTReportR2_GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, Int64 AssesseeId, Int64 PremiseId, int args_MasterType, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr2PrintQuery.GetDataPrint_GSTReportR2_GetDataSet_ByUSPName(Support.Gstr2ContextResolver.Create(obj_GSTApplicatationClass), Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, args_MasterType, ref webexception);

        }

        /// <summary>
        /// GSTR2A print read with no assessee or premise argument. Only the year, month, ProcName
        /// and StateCode reach Gstr2APrintQuery, through an object built by Gstr2AContextResolver.
        /// </summary>
        public DataSet Print_GSTR2AReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr2APrintQuery.GetDataPrint_GSTReport_GetDataSet_ByUSPName(Support.Gstr2AContextResolver.Create(obj_GSTApplicatationClass), Fyear, Month, ProcName, StateCode, ref webexception);
        }
        #endregion

        #region Reports Print

        /// <summary>
        /// Lists purchase invoices for one month through an object built by
        /// PurchaseContextResolver. The parameter order is assessee, premise, year, month, which is
        /// the reverse of the GSTR2 return read below.
        /// </summary>
        public DataSet GST_2PurchaseRegister_Rep_DALC_GetInvoicelist(Int64 AsseseeId, Int64 Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PurchaseInvoiceQuery.GetInvoicelist(Support.PurchaseContextResolver.Create(obj_GSTApplicatationClass), AsseseeId, Premiseid, Fyear, Monthid, ref webexception);
        }

        /// <summary>
        /// Purchase register read with the same resolver and argument order as GetInvoicelist. Only
        /// the query class differs.
        /// </summary>
        public DataSet GST_Purchaseregister_REMOTE(Int64 AsseseeId, Int64 Premiseid, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PurchaseRegisterQuery.GST_Purchaseregister_REMOTE(Support.PurchaseContextResolver.Create(obj_GSTApplicatationClass), AsseseeId, Premiseid, Fyear, monthid, ref webexception);
        }

        /// <summary>
        /// Unlike the factory-based methods, this builds a GstTdsDalcHelper instance from
        /// obj_GSTApplicatationClass and calls an instance method on it. The helper is local and is
        /// dropped once the DataSet is returned.
        /// </summary>
        public DataSet GetDataGSTR2Return(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.GstTdsDalcHelper GSTR2Return_DALC = new Support.GstTdsDalcHelper(obj_GSTApplicatationClass);
            return GSTR2Return_DALC.GetDataGSTR2Return(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);

        }

        /// <summary>
        /// Same instance pattern, using TdsCreditDalcStub. Year and month come first, then assessee
        /// and premise as double, and all four are forwarded in that order.
        /// </summary>
        public DataSet GSTR1Return_DALC_GetDataGSTR1Return(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.TdsCreditDalcStub obj_GSTR1Return_DALC = new Support.TdsCreditDalcStub(obj_GSTApplicatationClass);
            return obj_GSTR1Return_DALC.GetDataGSTR1Return(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            
        }


        #endregion
        #region GST_AdvanceTaxR2_DALC
        /// <summary>
        /// Insert path for advance tax register entries. The bytes are deserialized into entities,
        /// and EntityInserter stores them through the object built by
        /// AdvanceTaxR2ConnectionFactory.
        /// </summary>
        public bool GST_AdvanceTaxR2_DALC_InsertRegMaster(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityInserter.Insert(Support.AdvanceTaxR2ConnectionFactory.Create(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }

        /// <summary>
        /// Takes no identifying argument at all. Which rows are removed is decided entirely by
        /// AdvanceTaxR2Deleter and the object the factory builds.
        /// </summary>
        public bool GST_AdvanceTaxR2_DALC_DeleteAdvanceTaxRegister(ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceTaxR2Deleter.DeleteAdvanceTaxRegister(Support.AdvanceTaxR2ConnectionFactory.Create(obj_GSTApplicatationClass), ref webexception);
        }

        /// <summary>
        /// Reads one advance tax invoice by InvoiceId, an Int64, through the same factory as the
        /// insert and delete above.
        /// </summary>
        public DataSet DALC_GetAdvanceTaxR2InvoiceData(Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceTaxR2InvoiceQuery.GetAdvanceTaxR2InvoiceData(Support.AdvanceTaxR2ConnectionFactory.Create(obj_GSTApplicatationClass), InvoiceId, ref webexception);
        }
        /// <summary>
        /// Lists advance tax entries for one period. Note the order: assessee and premise first,
        /// then year and month, the reverse of the adjustment reads.
        /// </summary>
        public DataSet DALC_GetAdvanceTaxR2List(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceTaxListQuery.GetAdvanceTaxR2List(Support.AdvanceTaxR2ConnectionFactory.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Update counterpart of the insert above: the same deserialization step and the same
        /// factory, but EntityUpdater instead of EntityInserter.
        /// </summary>
        public bool GST_AdvanceTaxR2_DALC_UpdateAdvanceTaxRegister(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityUpdater.Update(Support.AdvanceTaxR2ConnectionFactory.Create(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }
        #endregion GST_AdvanceTaxR2_DALC
                                 
        #region gst_advanceadjustmentR2_DALC
        /// <summary>
        /// Adjustment insert through AdvanceAdjustmentContextResolver, a different builder from the
        /// AdvanceAdjustmentConnectionFactory used in the first region. Both regions handle
        /// adjustments, but through separate data-access objects.
        /// </summary>
        public bool gst_advanceadjustmentR2_DALC_Insertgst_advanceadjustment(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityInserter.Insert(Support.AdvanceAdjustmentContextResolver.Create(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }
        /// <summary>
        /// Lists adjustments for one period. Year and month come first, then assessee and premise,
        /// all passed to AdvanceAdjustmentListQuery unchanged.
        /// </summary>
        public DataSet GST_AdvanceAdjustmentR2_DALC_GetDataGST_AdvanceAdjustmentList(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceAdjustmentListQuery.GetDataGST_AdvanceAdjustmentList(Support.AdvanceAdjustmentContextResolver.Create(obj_GSTApplicatationClass), Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Fetches one adjustment by id. The id is a double, and the period, assessee and premise
        /// are also sent, so the helper receives the full context together with the id.
        /// </summary>
        public DataSet gst_advanceadjustmentR2_DALC_GetDatagst_advanceadjustmentById(double prmgst_advanceadjustmentId, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceAdjustmentByIdQuery.GetDatagst_advanceadjustmentById(Support.AdvanceAdjustmentContextResolver.Create(obj_GSTApplicatationClass), prmgst_advanceadjustmentId, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Sale register read narrowed to one party by PartyMasterId. It otherwise has the same
        /// period and owner arguments as the list read.
        /// </summary>
        public DataSet GST_AdvanceAdjustmentR2_DALC_GetDataSaleRegister(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.SaleRegisterQuery.GetDataSaleRegister(Support.AdvanceAdjustmentContextResolver.Create(obj_GSTApplicatationClass), Fyear, MonthId, Assesseeid, PremiseId,PartyMasterId, ref webexception);
        }
        /// <summary>
        /// Matches the first region's adjustment read but has no FormType argument. It goes to
        /// AdvanceTaxAdjustmentR2Query through the resolver-built object.
        /// </summary>
        public DataSet GST_AdvanceAdjustmentR2_DALC_GetDataAdvanceTaxAdjustment(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.AdvanceTaxAdjustmentR2Query.GetDataAdvanceTaxAdjustment(Support.AdvanceAdjustmentContextResolver.Create(obj_GSTApplicatationClass), Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, ref webexception);
        }
        /// <summary>
        /// Update counterpart of the insert at the top of this region. It uses the same resolver,
        /// with the entities rebuilt from bytes first.
        /// </summary>
        public bool GST_AdvanceAdjustmentR2_DALC_UpdateAdjustment(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityUpdater.Update(Support.AdvanceAdjustmentContextResolver.Create(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }
        /// <summary>
        /// PartyIdList is forwarded as one string, so any splitting or format rule for several
        /// parties belongs to PurchasePartyListQuery. FormType is passed through as given.
        /// </summary>
        public DataSet GST_AdvanceAdjustmentR2_DALC_GetDataPurchaseRegisterByPartyList(int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyIdList, int FormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PurchasePartyListQuery.GetDataPurchaseRegisterByPartyList(Support.AdvanceAdjustmentContextResolver.Create(obj_GSTApplicatationClass), Fyear, MonthId, Assesseeid, PremiseId, PartyIdList, FormType, ref webexception);
        }
        #endregion gst_advanceadjustmentR2_DALC

        #region GST_TDSDetails_DALC
        /// <summary>
        /// This region makes a ReportDataAccess instance per call and either calls its methods or
        /// hands it to the shared inserter and updater. No instance is reused across calls.
        /// </summary>
        public DataSet GST_GetTdsDetailsForDeposit(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
           Support.ReportDataAccess obj_GST_TDSDetails_DALC = new Support.ReportDataAccess(obj_GSTApplicatationClass);
            return obj_GST_TDSDetails_DALC.GST_GetTdsDetailsForDeposit(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Passes the ReportDataAccess instance itself to EntityInserter, so the inserter accepts
        /// this type as well as objects returned by the factories and resolvers.
        /// </summary>
        public bool GST_TDSDetails_DALC_InsertRegMaster(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            Support.ReportDataAccess obj_GST_TDSDetails_DALC = new Support.ReportDataAccess(obj_GSTApplicatationClass);
            return Support.EntityInserter.Insert(obj_GST_TDSDetails_DALC, ds_XMLData, ref webexception);
        }
        /// <summary>
        /// Update counterpart using a fresh ReportDataAccess instance and EntityUpdater.
        /// </summary>
        public bool GST_TdsDetails_DALC_UpdateTDSDetails(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            Support.ReportDataAccess obj_GST_TDSDetails_DALC = new Support.ReportDataAccess(obj_GSTApplicatationClass);
            return Support.EntityUpdater.Update(obj_GST_TDSDetails_DALC, ds_XMLData, ref webexception);
        }
        /// <summary>
        /// Calls a six-argument overload of GST_GetTdsDetailsForDeposit. Its order is assessee,
        /// premise, party, year, month, then InvList, whereas the four-argument overload starts
        /// with year and month. The argument types and count decide which overload runs.
        /// </summary>
        public DataSet DALC_GetPurchaseList(double AssesseeId, double PremiseId, double PartyId, int Fyear, int MonthId, string InvList, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.ReportDataAccess obj_GST_TDSDetails_DALC = new Support.ReportDataAccess(obj_GSTApplicatationClass);
            return obj_GST_TDSDetails_DALC.GST_GetTdsDetailsForDeposit(AssesseeId, PremiseId, PartyId, Fyear, MonthId, InvList, ref webexception);
        }
        /// <summary>
        /// Seven-argument overload with Contract_No placed before InvList. Both are strings, so
        /// swapping them still compiles but sends each value into the other's place.
        /// </summary>
        public DataSet GetDataGST_TDSDetailsByContractNo(double AssesseeId, double PremiseId, double PartyId, int Fyear, int MonthId, string Contract_No, string InvList, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.ReportDataAccess obj_GST_TDSDetails_DALC = new Support.ReportDataAccess(obj_GSTApplicatationClass);
            return obj_GST_TDSDetails_DALC.GST_GetTdsDetailsForDeposit(AssesseeId, PremiseId, PartyId, Fyear, MonthId, Contract_No, InvList, ref webexception);
        }
        /// <summary>
        /// A read by Id that goes through GetDataGST_TDSDetailsList, using its five-argument
        /// overload with Id last. The four-argument call below is the plain list.
        /// </summary>
        public DataSet GetDataGST_TDSDetailsById(double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.ReportDataAccess obj_GST_TDSDetails_DALC = new Support.ReportDataAccess(obj_GSTApplicatationClass);
            return obj_GST_TDSDetails_DALC.GetDataGST_TDSDetailsList(AssesseeId, PremiseId, Fyear, MonthId, Id, ref webexception);
        }
        /// <summary>
        /// Plain list read for one period through the four-argument overload of
        /// GetDataGST_TDSDetailsList.
        /// </summary>
        public DataSet GetDataGST_TDSDetailsList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.ReportDataAccess obj_GST_TDSDetails_DALC = new Support.ReportDataAccess(obj_GSTApplicatationClass);
            return obj_GST_TDSDetails_DALC.GetDataGST_TDSDetailsList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion GST_TDSDetails_DALC
        #region GST_TDSDeposit_DALC
        /// <summary>
        /// Deposit insert: the bytes are turned into entities, and TdsDepositContextResolver builds
        /// the object the inserter writes through.
        /// </summary>
        public bool gst_TDSDeposit_DALC_Insert(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityInserter.Insert(Support.TdsDepositContextResolver.Create(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }
        /// <summary>
        /// Reads one deposit by Id. Id is a double and comes after the period and owner arguments.
        /// </summary>
        public DataSet GST_GetTdsDepositDataById(int Fyear, int MonthId, double Assesseeid, double PremiseId, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.TdsDepositByIdQuery.GST_GetTdsDepositDataById(Support.TdsDepositContextResolver.Create(obj_GSTApplicatationClass), Fyear, MonthId, Assesseeid, PremiseId, Id, ref webexception);
        }
        /// <summary>
        /// Lists deposits for one period through the same resolver.
        /// </summary>
        public DataSet GST_GetTdsDepositList(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.TdsDepositListQuery.GST_GetTdsDepositList(Support.TdsDepositContextResolver.Create(obj_GSTApplicatationClass), Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }
        #endregion GST_TDSDeposit_DALC

        #region GST2PurchageRegisterMaster_DALC

        /// <summary>
        /// API variant of the GSTR2A invoice list, narrowed further by InvoiceNo and PartyMasterId.
        /// Most methods in this region get their object from CompositionProvider.
        /// </summary>
        public DataSet GSTR2AGetInvoiceList_API(double AssesseeId, double PremiseId, int Fyear, int MonthId, string InvoiceNo, Int64 PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr2AInvoiceApiQuery.GSTR2AGetInvoiceList_API(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId,InvoiceNo,PartyMasterId, ref webexception);
        }
        /// <summary>
        /// Yearly read with no month argument. It returns every invoice that PurchaseYearlyQuery
        /// yields for the financial year.
        /// </summary>
        public DataSet GST2PurchageRegisterMaster_DALC_GetInvoiceListYearly(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PurchaseYearlyQuery.GetInvoiceListYearly(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// Returns bytes rather than a DataSet. ByteArrayConverter.WriteToBinaryFormat converts the
        /// query result, so the caller must deserialize it before use.
        /// </summary>
        public Byte[] GSTR2GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = Support.CurrentMonthDataQuery.GSTR2GetCurrentMonthData(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return Support.ByteArrayConverter.WriteToBinaryFormat(ds);
        }
       public DataSet GetCurrentmonthDatatITCReport(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.ItcReportQuery.GetCurrentmonthDatatITCReport(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Byte-array insert. It is the remote-friendly form of the List-based overload below, and
        /// both end in the same EntityInserter call.
        /// </summary>
        public bool GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityInserter.Insert(Support.CompositionProvider.Create(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }
        /// <summary>
        /// Skips deserialization because the caller already holds the entity list. It otherwise
        /// matches the Byte[] insert above.
        /// </summary>
        public bool GST2PurchageRegisterMaster_DALC_Insert(List<GSTEntity.EntityPChild> Purchase, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.EntityInserter.Insert(Support.CompositionProvider.Create(obj_GSTApplicatationClass), Purchase, ref webexception);
        }

        /// <summary>
        /// No filter arguments. The scope of the delete is set entirely inside PurchaseDeleter.
        /// </summary>
        public bool PurchaseRegisterMaster_DALC_DeletePurchageRegisterR2(ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PurchaseDeleter.DeletePurchageRegisterR2(Support.CompositionProvider.Create(obj_GSTApplicatationClass), ref webexception);
        }

        /// <summary>
        /// Reads one purchase invoice, given by InvoiceId together with its assessee, premise and
        /// period.
        /// </summary>
        public DataSet DALC_GetPurchaseInvoiceDataR2(Int64 AssesseeId, Int64 PremiseId, int Fyear, int Monthid, Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PurchaseInvoiceR2Query.GetPurchaseInvoiceDataR2(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, InvoiceId, ref webexception);
        }

        /// <summary>
        /// ActionInvoiceVocher is optional and defaults to 0, so callers that leave it out send 0.
        /// It sits after the ref parameter and is forwarded in the same position.
        /// </summary>
        public bool DALC_IfPurR2InvoiceExist(long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, int InvYr, ref BrasatiaException.BrasatiaException webexception, int ActionInvoiceVocher = 0)
        {
            return Support.PurchaseInvoiceExistsChecker.IfPurR2InvoiceExist(Support.CompositionProvider.Create(obj_GSTApplicatationClass), PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, InvYr, ref webexception, ActionInvoiceVocher);

        }

        /// <summary>
        /// Plain GSTR2A invoice list for one period through CompositionProvider.
        /// </summary>
        public DataSet GSTR2AGetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.Gstr2AInvoiceListQuery.GSTR2AGetInvoiceList(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Purchase register update: the bytes are turned into entities, then EntityUpdater writes
        /// them through CompositionProvider.
        /// </summary>
        public bool PurchaseRegisterMaster_DALC_UpdatePurchaseRegisterMaster(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityUpdater.Update(Support.CompositionProvider.Create(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }
        /// <summary>
        /// Serializes inline instead of using ByteArrayConverter. _ReturnData stays null until
        /// ToArray runs. If ds_Return is null, setting RemotingFormat throws, the finally still
        /// disposes the stream, and the exception leaves the method.
        /// </summary>
        public Byte[] GSTR2AGetInvoiceListForComp(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Byte[] _ReturnData = null;
            DataSet ds_Return = Support.InvoiceListSerializerQuery.GSTR2AGetInvoiceListForComp(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

            MemoryStream ObjStream = new MemoryStream();
            try
            {
                BinaryFormatter obj_BinaryFormatter = new BinaryFormatter();
                // Setting RemotingFormat to Binary makes the DataSet write its contents in binary
                // form rather than XML when BinaryFormatter serializes it.
                ds_Return.RemotingFormat = SerializationFormat.Binary;
                obj_BinaryFormatter.Serialize(ObjStream, ds_Return);
                // ToArray copies the written bytes into a new array, so the result stays valid
                // after the stream is disposed below.
                _ReturnData = ObjStream.ToArray();
            }
            finally
            {
                // The finally block runs on both success and failure, so the MemoryStream is
                // disposed whether or not Serialize throws.
                if (ObjStream != null)
                {
                    ObjStream.Dispose();
                }
            }

            return _ReturnData;
        }

        /// <summary>
        /// Uses Gstr2ConnectionFactory rather than CompositionProvider. obj_TransactionType is
        /// forwarded to pick the kind of transaction listed.
        /// </summary>
        public DataSet GST2APurchageRegisterMaster_DALC_GetDataInvoiceslist(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.TransactionInvoiceQuery.GetDataInvoiceslist(Support.Gstr2ConnectionFactory.Create(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
        }
        /// <summary>
        /// Consolidated amendment list returned as bytes through ByteArrayConverter, like
        /// GSTR2GetCurrentMonthData.
        /// </summary>
        public Byte[] GST2PurchageRegisterMaster_DALC_GetInvoicelistCons_Amd(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = Support.ConsolidatedAmendmentQuery.GetInvoicelistCons_Amd(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return Support.ByteArrayConverter.WriteToBinaryFormat(ds);

        }

        /// <summary>
        /// The data-access object is built once, before the branch, and shared by whichever query
        /// runs. formType 0 goes to SettledInvoicesQuery, and any other value, for example 1 or -1,
        /// goes to SettledInvoicesAltQuery. IsISD reaches both queries unchanged.
        /// </summary>
        public DataSet GSTR2AGetSettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            PurchageRegisterMaster_DALC obj_PurchageRegisterMaster_DALC = Support.Gstr2ConnectionFactory.Create(obj_GSTApplicatationClass);
            if(formType==0)
                ds = Support.SettledInvoicesQuery.GSTR2AGetSettledInvoices(obj_PurchageRegisterMaster_DALC,  AssesseeId, PremiseId, Fyear, MonthId, IsISD,ref webexception);
            else
                ds = Support.SettledInvoicesAltQuery.GSTR2AGetSettledInvoices(obj_PurchageRegisterMaster_DALC,  AssesseeId, PremiseId, Fyear, MonthId,IsISD, ref webexception);
            return ds;
        }

        /// <summary>
        /// GSTR2 counterpart of the settled-invoice read, with no form type or IsISD choice. It
        /// goes to SettledInvoiceQuery through CompositionProvider.
        /// </summary>
        public DataSet GSTR2GetSettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.SettledInvoiceQuery.GSTR2GetSettledInvoices(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Deletes a single purchase register invoice by InvoiceId, unlike the delete above, which
        /// takes no argument.
        /// </summary>
        public bool GST2PurchageRegisterMaster_DALC_DeletePurchageRegisterR2ById(Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PurchaseDeleterById.DeletePurchageRegisterR2ById(Support.CompositionProvider.Create(obj_GSTApplicatationClass), InvoiceId, ref webexception);
        }

        /// <summary>
        /// Consolidated invoice list for one period, returned directly as a DataSet, unlike the
        /// amendment variant above.
        /// </summary>
        public DataSet GST2PurchageRegisterMaster_DALC_GetInvoicelistCons(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.ConsolidatedInvoiceQuery.GetInvoicelistCons(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Reads the modified form of one invoice by InvoiceId.
        /// </summary>
        public DataSet GST2PurchageRegisterMaster_DALC_GetDataModifiedInvoice(Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.ModifiedInvoiceQuery.GetDataModifiedInvoice(Support.CompositionProvider.Create(obj_GSTApplicatationClass), InvoiceId, ref webexception);
        }
        /// <summary>
        /// Lists GSTR2A debit and credit entries for one period through CompositionProvider.
        /// </summary>
        public DataSet GST2PurchageRegisterMaster_DALC_GetlistDRCR2A(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.DrCr2AListQuery.GetlistDRCR2A(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Party search through PartyMasterContextResolver. PartyName, ColumnName and PartyGSTIN
        /// are forwarded as plain strings, so any matching rules belong to PartySezListQuery.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylistByPartyNewSEZ(long Assesseeid, long PremiseId, String PartyName,String ColumnName,String PartyGSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.PartySezListQuery.GetDataPartylistByPartyNewSEZ(Support.PartyMasterContextResolver.Create(obj_GSTApplicatationClass), Assesseeid, PremiseId, PartyName,ColumnName, PartyGSTIN, ref webexception);
        }
        /// <summary>
        /// Lists invoices for transfer in one period, with Int64 ids.
        /// </summary>
        public DataSet GST2PurchageRegisterMaster_DALC_GetInvoicelistForTransfer(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.TransferInvoiceListQuery.GetInvoicelistForTransfer(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Yearly check list with no month argument.
        /// </summary>
        public DataSet GST2PurchageRegisterMaster_DALC_GetCheckInvoiceList(Int64 AssesseeId, Int64 PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return Support.CheckInvoiceListQuery.GetCheckInvoiceList(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// HSN details read. objReturnType is forwarded to select the return the details are
        /// gathered for.
        /// </summary>
        public DataSet GST2PurchageRegisterMaster_DALC_GetDataInvoicesHSNDetails(double AssesseeId, double PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            return  Support.HsnDetailsQuery.GetDataInvoicesHSNDetails(Support.CompositionProvider.Create(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref webexception);
        }
        #endregion GST2PurchageRegisterMaster_DALC

        #region GSTR2_DebitCreditNoteRegister_DALC_DetailsSection
        /// <summary>
        /// This region makes a LookupMapDalc instance per call and uses it either directly or
        /// through the shared inserter and updater.
        /// </summary>
        public bool GSTR2_DebitCreditNoteRegister_DALC_Insert(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return Support.EntityInserter.Insert(obj_GSTR2_DebitCreditNoteRegister_DALC, ds_XMLData, ref webexception);
        }
        /// <summary>
        /// Parameterless GetData overload. It differs from the InvoiceId overloads below only by
        /// argument count.
        /// </summary>
        public DataSet GSTR2_DebitCreditNoteRegister_DALC_GetData(ref BrasatiaException.BrasatiaException webexception)
        {
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return obj_GSTR2_DebitCreditNoteRegister_DALC.GetData(ref webexception);
        }
        /// <summary>
        /// Lists debit and credit notes for one period through GetDataGSTR2DrCr.
        /// </summary>
        public DataSet GSTR2_DbCr_DALC_GetDbCrList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return obj_GSTR2_DebitCreditNoteRegister_DALC.GetDataGSTR2DrCr(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// GetData overload taking only InvoiceId. The overload with a Type string below narrows
        /// the same lookup.
        /// </summary>
        public DataSet DALC_GetDebitCreditData(Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return obj_GSTR2_DebitCreditNoteRegister_DALC.GetData(InvoiceId, ref webexception);
        }
        /// <summary>
        /// Adds Type to the InvoiceId lookup. Type is forwarded untouched, so its accepted values
        /// are set by LookupMapDalc.
        /// </summary>
        public DataSet DALC_GetPurchaseDebitCreditDataByID(Int64 InvoiceId,string Type, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return obj_GSTR2_DebitCreditNoteRegister_DALC.GetData(InvoiceId,Type, ref webexception);
        }
        /// <summary>
        /// Debit/credit update: the bytes are turned into entities and written by EntityUpdater
        /// through a fresh LookupMapDalc.
        /// </summary>
        public bool CreditDebit2_DALC_Update(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return Support.EntityUpdater.Update(obj_GSTR2_DebitCreditNoteRegister_DALC, ds_XMLData, ref webexception);
        }

        /// <summary>
        /// Compare variant of the period list, forwarded to GetDataGSTR2DrCrForCompare with the
        /// same arguments.
        /// </summary>
        public DataSet GSTR2_DbCr_DALC_GetDbCrListForCompare(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return obj_GSTR2_DebitCreditNoteRegister_DALC.GetDataGSTR2DrCrForCompare(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Forwarded to GetDrCrData_dup with the standard assessee, premise, year and month
        /// arguments.
        /// </summary>
        public DataSet GSTR2_CreditDebitMaster_DALC_GetDrCrData_dup(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return obj_GSTR2_DebitCreditNoteRegister_DALC.GetDrCrData_dup(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// The delete is an instance method on LookupMapDalc, unlike the purchase and advance
        /// deletes, which go through static Support classes.
        /// </summary>
        public bool GSTR2_DebitCreditNoteRegister_DALC_DeleteGSTR2DrCrNoteByNoteId(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            Support.LookupMapDalc obj_GSTR2_DebitCreditNoteRegister_DALC = new Support.LookupMapDalc(obj_GSTApplicatationClass);
            return obj_GSTR2_DebitCreditNoteRegister_DALC.DeleteGSTR2DrCrNoteByNoteId(Id, ref webexception);
        }
        #endregion GSTR2_DebitCreditNoteRegister_DALC_DetailsSection

        #region GST_RuleInMonth_GSTR2A_DALC

        /// <summary>
        /// A SecondaryDalc is created inline and passed straight to EntityInserter. No reference to
        /// it is kept after the insert returns.
        /// </summary>
        public bool ISDCreditReceived_DALC_InsertISDCreditReceived(Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> ds_XMLData = Support.EntityListDeserializer.ReadFromBinaryFormat(bData);
            return Support.EntityInserter.Insert(new Support.SecondaryDalc(obj_GSTApplicatationClass), ds_XMLData, ref webexception);
        }

        #endregion GST_RuleInMonth_GSTR2A_DALC
    }
}
