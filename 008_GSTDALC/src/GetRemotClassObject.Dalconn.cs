/*
 * Routes each data-access request, addressed by a nested static class and a method name, to a DALC
 * object built on the connection's Application and returns that DALC's result unchanged. Every
 * route constructs a fresh DALC instance for the call, so no DALC state carries over from one call
 * to the next. Where the DALC takes its error slot as a WebtelException, the caller's
 * BrasatiaException is first passed through Carrier, and afterwards DalconnInsert, DalconnUpdate
 * or DalconnReturn copies the DALC's error back only if it is a BrasatiaException. Routes whose
 * DALC method already takes a BrasatiaException pass the caller's ref straight through, with no
 * conversion.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The DALC calls GetRemotClassObject.StagingAndGstr4.cs makes through a dalconnobj, under the names it uses
    /// (some are those of the entity the call saves), each joined to the DALC class that does the
    /// job, built on the connection's application object. Saves of entity lists are
    /// BaseDALC.InsertNew / UpdateNew (the entities name their tables).
    /// </summary>
    public partial class GetRemotClassObject
    {
        /// <summary>
        /// Saves an entity list through BaseDALC.InsertNew and reports success as the bool
        /// InsertNew returns; the caller picks the concrete DALC, so one helper serves every insert
        /// route below.
        /// </summary>
        private static bool DalconnInsert(BaseDALC dalc, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // InsertNew takes its error by ref as a WebtelException, so the caller's
            // BrasatiaException cannot be passed directly; Carrier supplies the value placed in
            // that slot before the call.
            WebtelException.WebtelException error = Carrier(webexception);
            bool result = dalc.InsertNew(entities, ref error);
            // Both `as` and `??` decide what the caller sees. If InsertNew leaves the slot null,
            // or puts a WebtelException there that is not a BrasatiaException, `as` yields null
            // and the caller's original value is kept. The caller therefore sees a new error only
            // when it is a BrasatiaException, and a null slot never clears an error the caller
            // already had.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        /// <summary>
        /// The update counterpart of DalconnInsert, built on BaseDALC.UpdateNew, with the same
        /// error round trip and the same rule that only a BrasatiaException replaces the caller's
        /// value.
        /// </summary>
        private static bool DalconnUpdate(BaseDALC dalc, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = Carrier(webexception);
            bool result = dalc.UpdateNew(entities, ref error);
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        /// <summary>
        /// Holds the copy-back step for routes whose DALC method does not return through
        /// DalconnInsert or DalconnUpdate. Each such route must call Carrier before the DALC call
        /// and this method after it; if this call is skipped, an error the DALC reports is lost to
        /// the caller.
        /// </summary>
        private static void DalconnReturn(WebtelException.WebtelException error, ref BrasatiaException.BrasatiaException webexception)
        {
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
        }

        private static class GST_GSTINStatus
        {
            /// <summary>
            /// The DALC method takes a BrasatiaException by ref, so no conversion is needed. The
            /// gstin list is forwarded as given.
            /// </summary>
            public static DataSet FilingStatusDeatils(dalconnobj c, List<string> gstin, ref BrasatiaException.BrasatiaException e) { return new GST_GSTINStatus_DALC(c.Application).GetDataGST_filingstatusStatusListDEatils(gstin, ref e); }
        }

        private static class GST_OPENINGBAL
        {
            /// <summary>
            /// Both the insert and the update build a new GST_OpeningBal_DALC and rely on the
            /// entities to name the tables they write.
            /// </summary>
            public static bool Insert(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new GST_OpeningBal_DALC(c.Application), entities, ref e); }
            public static bool Update(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnUpdate(new GST_OpeningBal_DALC(c.Application), entities, ref e); }
            /// <summary>
            /// Ids arrive as long, and Fyear comes before MonthId; they are forwarded to
            /// GetOpeningBal in that same order, with the error carried through Carrier and
            /// DalconnReturn.
            /// </summary>
            public static DataSet GetOpeningBalance(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new GST_OpeningBal_DALC(c.Application).GetOpeningBal(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }
        }

        private static class GST_CDNUR
        {
            public static bool Insert(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new GST_CDNUR_DALC(c.Application), entities, ref e); }
            /// <summary>
            /// Unlike most routes here, the ids are typed double, which matches
            /// GST_CDNUR_DALC.GetCurrentMonthData. The error is passed straight through with no
            /// conversion.
            /// </summary>
            public static DataSet GetCurrentMonthData(dalconnobj c, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return new GST_CDNUR_DALC(c.Application).GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
        }

        private static class Tables
        {
            /// <summary>
            /// The route name differs from the DALC method it calls, Get_ds_R2R2A_Data_FromDb,
            /// which is reached only through this wrapper. Arguments keep the order Fyear then
            /// MonthId.
            /// </summary>
            public static DataSet R2R2ANew(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new GST_R2R2A_Report_DALC(c.Application).Get_ds_R2R2A_Data_FromDb(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }
        }

        /// <summary>The staging (Excel/ERP import) calls: GST_StagingErrorList_DALC.</summary>
        private static class GSTExcelService
        {
            /// <summary>
            /// Builds a new GST_StagingErrorList_DALC on each call. None of the staging routes
            /// below shares or reuses an instance.
            /// </summary>
            private static GST_StagingErrorList_DALC Dalc(dalconnobj c) { return new GST_StagingErrorList_DALC(c.Application); }

            /// <summary>
            /// Returns the DALC's bool as is, with the error converted out and back around the
            /// call.
            /// </summary>
            public static bool CheckAndCopyConfigFile(dalconnobj c, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).CheckAndCopyConfigFile(ref w);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// Here Fyear precedes MonthId, while the Details variant below takes MonthId before
            /// Fyear. Both are ints, so a swapped call still compiles, and each wrapper forwards
            /// its arguments in exactly the order it receives them.
            /// </summary>
            public static DataSet GetStagingPendingErrorData(dalconnobj c, string FormType, int Fyear, int MonthId, string gstin, string unitcode, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = Dalc(c).GetStagingPendingErrorData(FormType, Fyear, MonthId, gstin, unitcode, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// Parameter order is MonthId then Fyear, matching GetStagingPendingErrorDetailsData on
            /// the DALC rather than its sibling GetStagingPendingErrorData.
            /// </summary>
            public static DataSet GetStagingPendingErrorDetailsData(dalconnobj c, string FormType, int MonthId, int Fyear, string gstin, string unitcode, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = Dalc(c).GetStagingPendingErrorDetailsData(FormType, MonthId, Fyear, gstin, unitcode, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// The DALC method takes the BrasatiaException directly, so no conversion takes place.
            /// The optional unit is forwarded, and a caller that omits it sends the declared
            /// default onward. The LogTransaction object is handed to the DALC unchanged.
            /// </summary>
            public static bool DeleteStagingData(dalconnobj c, string gstin, string FormType, int Fyear, int Month, int IsCompleted, int IsSuccess, LogTransaction objtransaction, ref BrasatiaException.BrasatiaException e, string unit = "")
            {
                return Dalc(c).DeleteStagingData(gstin, FormType, Fyear, Month, IsCompleted, IsSuccess, objtransaction, ref e, unit);
            }

            /// <summary>
            /// Fyear then MonthId, as in GetStagingPendingErrorData; the error goes out through
            /// Carrier and comes back through DalconnReturn.
            /// </summary>
            public static DataSet GetStagingErrorData(dalconnobj c, string FormType, int Fyear, int MonthId, string gstin, string unitcode, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = Dalc(c).GetStagingErrorData(FormType, Fyear, MonthId, gstin, unitcode, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// ErrorMessage sits between FormType and the period values and is forwarded in that
            /// position. MonthId precedes Fyear here, as in the other Details routes.
            /// </summary>
            public static DataSet GetStagingErrorDetailsData(dalconnobj c, string FormType, string ErrorMessage, int MonthId, int Fyear, string gstin, string unitcode, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = Dalc(c).GetStagingErrorDetailsData(FormType, ErrorMessage, MonthId, Fyear, gstin, unitcode, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// Same argument order and error handling as GetStagingErrorData, but it calls the
            /// DALC's success query instead.
            /// </summary>
            public static DataSet GetStagingSuccessData(dalconnobj c, string FormType, int Fyear, int MonthId, string gstin, string unitcode, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = Dalc(c).GetStagingSuccessData(FormType, Fyear, MonthId, gstin, unitcode, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// Unlike the other staging reads, this one passes the BrasatiaException straight to
            /// the DALC with no Carrier round trip. MonthId precedes Fyear.
            /// </summary>
            public static DataSet GetStagingSuccessDetailsData(dalconnobj c, string FormType, int MonthId, int Fyear, string gstin, string unitcode, ref BrasatiaException.BrasatiaException e)
            {
                return Dalc(c).GetStagingSuccessDetailsData(FormType, MonthId, Fyear, gstin, unitcode, ref e);
            }

            /// <summary>
            /// The route name differs from the DALC method it calls,
            /// DeleteDatafromTablesOnBehalfofId. The id stays a string, and objtransaction is
            /// forwarded untouched.
            /// </summary>
            public static bool DeleteDataFromStagingOnID(dalconnobj c, string id, int Fyear, int Month, string FormType, LogTransaction objtransaction, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DeleteDatafromTablesOnBehalfofId(id, Fyear, Month, FormType, objtransaction, ref w);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// The ref error comes before the entity list, the order the DALC method expects.
            /// Because partycode is an out parameter, the DALC must assign it whenever it returns
            /// normally, whatever bool it returns; if the DALC throws, partycode stays unassigned
            /// and the exception propagates.
            /// </summary>
            public static bool Update_StagingDatafor_Partymaster(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities, out string partycode)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DALC_updatestagingdataforpartymaster(FormType, ref w, entities, out partycode);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// Each Update_StagingDatafor_ route up to AdvanceTaxSale and beyond follows this
            /// shape: FormType and the entity list go to one DALC_updatestagingdatafor method, with
            /// the error converted out and back.
            /// </summary>
            public static bool Update_StagingDatafor_SaleRegister(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DALC_updatestagingdataforSaleRegister(FormType, ref w, entities);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// This route calls DALC_updatestagingdataforGSTR7, not a method named after TDSMaster,
            /// so a change to TDS staging updates lands in that DALC method.
            /// </summary>
            public static bool Update_StagingDatafor_TDSMaster(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DALC_updatestagingdataforGSTR7(FormType, ref w, entities);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// Purchase-register staging rows are written by
            /// DALC_updatestagingdataforPurchaseRegister, using the same error round trip as the
            /// sale variant.
            /// </summary>
            public static bool Update_StagingDatafor_PurchaseRegister(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DALC_updatestagingdataforPurchaseRegister(FormType, ref w, entities);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// Forwards FormType and the entities to DALC_updatestagingdataforAdvanceTaxSale and
            /// returns its bool.
            /// </summary>
            public static bool Update_StagingDatafor_AdvanceTaxSale(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DALC_updatestagingdataforAdvanceTaxSale(FormType, ref w, entities);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// The purchase-side counterpart of the advance-tax sale route, using the matching DALC
            /// method.
            /// </summary>
            public static bool Update_StagingDatafor_AdvanceTaxPurchase(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DALC_updatestagingdataforAdvanceTaxPurchase(FormType, ref w, entities);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// This is the last of the staging updates that go through Carrier and DalconnReturn.
            /// The one-line routes after it pass the BrasatiaException straight to the DALC.
            /// </summary>
            public static bool Update_StagingDatafor_DebitCreditSale(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DALC_updatestagingdataforDebitCreditSale(FormType, ref w, entities);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>
            /// From here to InvoiceIssued, each route builds a new DALC and forwards FormType, the
            /// ref error and the entities unchanged. The DALC methods take a BrasatiaException, so
            /// the error is neither converted nor filtered.
            /// </summary>
            public static bool Update_StagingDatafor_DebitCreditPurchase(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities) { return Dalc(c).DALC_updatestagingdataforDebitCreditPurchase(FormType, ref e, entities); }
            public static bool Update_StagingDatafor_AdvanceAdjustmentSale(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities) { return Dalc(c).DALC_updatestagingdataforAdvanceAdjustmentSale(FormType, ref e, entities); }
            public static bool Update_StagingDatafor_AdvanceAdjustmentPurchase(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities) { return Dalc(c).DALC_updatestagingdataforAdvanceAdjustmentPurchase(FormType, ref e, entities); }
            /// <summary>
            /// The route names spell HSNSumary, but they call the DALC's HSNSummarySale and
            /// HSNSummaryPurchase methods.
            /// </summary>
            public static bool Update_StagingDatafor_HSNSumarySale(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities) { return Dalc(c).DALC_updatestagingdataforHSNSummarySale(FormType, ref e, entities); }
            public static bool Update_StagingDatafor_HSNSumaryPurchase(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities) { return Dalc(c).DALC_updatestagingdataforHSNSummaryPurchase(FormType, ref e, entities); }
            public static bool Update_StagingDatafor_InvoiceIssued(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, List<EntityPChild> entities) { return Dalc(c).DALC_updatestagingdataforInvoiceIssued(FormType, ref e, entities); }

            /// <summary>
            /// Takes a single partycode string instead of an entity list and forwards it to
            /// DALC_updatestagingdataonbehalfofpartymaster, with the usual error round trip.
            /// </summary>
            public static bool Update_OtherTablesStagingData(dalconnobj c, string FormType, ref BrasatiaException.BrasatiaException e, string partycode)
            {
                WebtelException.WebtelException w = Carrier(e);
                bool result = Dalc(c).DALC_updatestagingdataonbehalfofpartymaster(FormType, ref w, partycode);
                DalconnReturn(w, ref e);
                return result;
            }

            /// <summary>The text of the staging settings file (empty when there is none).</summary>
            public static string DALC_ReadConfigFile(dalconnobj c, ref BrasatiaException.BrasatiaException e) { return Dalc(c).CheckConfigFileExits(ref e); }

            /// <summary>
            /// This route has no error parameter, so the DALC's bool is the only outcome the caller
            /// sees.
            /// </summary>
            public static bool DALC_SaveConfigFile(dalconnobj c, string xml) { return Dalc(c).SaveConfigFile(xml); }
        }

        private static class GSTWindowsServices
        {
            /// <summary>
            /// Both routes return the int the DALC produces, and status passes to
            /// DALC_StartStopService unchanged. Neither takes an error parameter.
            /// </summary>
            public static int DALC_CheckWindowService(dalconnobj c) { return new GST_StagingErrorList_DALC(c.Application).DALC_GetServiceStatus(); }
            public static int DALC_StartStopService(dalconnobj c, int status) { return new GST_StagingErrorList_DALC(c.Application).DALC_StartStopService(status); }
        }

        private static class GST_WindowServiceLog
        {
            /// <summary>
            /// The log entities go through BaseDALC.InsertNew on a GST_StagingErrorList_DALC. The
            /// entities name their own table, so the same DALC class also serves
            /// GSTStaginEditLog.Insert.
            /// </summary>
            public static bool Insert(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new GST_StagingErrorList_DALC(c.Application), entities, ref e); }
        }

        private static class GST_Assessee_DetailsMaster
        {
            /// <summary>
            /// Although the class is named for the assessee master, the GSTIN list comes from
            /// GST_StagingErrorList_DALC.DALC_GetGSTIN.
            /// </summary>
            public static DataSet GetGSTINCombo(dalconnobj c, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new GST_StagingErrorList_DALC(c.Application).DALC_GetGSTIN(ref w);
                DalconnReturn(w, ref e);
                return ds;
            }
        }

        private static class GSTStaginEditLog
        {
            public static bool Insert(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new GST_StagingErrorList_DALC(c.Application), entities, ref e); }

            /// <summary>
            /// FromDate and ToDate stay strings and are forwarded unparsed. ModuleName follows the
            /// ref error, in the same position the DALC method uses.
            /// </summary>
            public static DataSet LoadLogData(dalconnobj c, string FromDate, string ToDate, ref BrasatiaException.BrasatiaException e, string ModuleName)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new GST_StagingErrorList_DALC(c.Application).LoadEditingLogData(FromDate, ToDate, ref w, ModuleName);
                DalconnReturn(w, ref e);
                return ds;
            }
        }

        private static class GST_ITCReversalReclaimR2
        {
            /// <summary>
            /// Despite its name, this method is the insert route: it saves the entities through
            /// DalconnInsert on a new GST_ITCReversalReclaimR2_DALC.
            /// </summary>
            public static bool ITCReversalReclaimR2(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new GST_ITCReversalReclaimR2_DALC(c.Application), entities, ref e); }
            /// <summary>
            /// MonthId precedes Fyear here, the reverse of GST_OPENINGBAL.GetOpeningBalance, and
            /// both are forwarded to GetData in the order received.
            /// </summary>
            public static DataSet GetITCReversalRclaimR2Data(dalconnobj c, long AssesseeId, long PremiseId, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new GST_ITCReversalReclaimR2_DALC(c.Application).GetData(AssesseeId, PremiseId, MonthId, Fyear, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }
        }

        private static class GST_3BAdditionReduction
        {
            public static bool Insert(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new GST_AddtionReduction_DALC(c.Application), entities, ref e); }
            /// <summary>
            /// Calls GST_AddtionReduction_DALC.GetData with MonthId before Fyear and passes the
            /// BrasatiaException directly, with no conversion.
            /// </summary>
            public static DataSet GetAdditionReductionMismatchData(dalconnobj c, long AssesseeId, long PremiseId, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException e) { return new GST_AddtionReduction_DALC(c.Application).GetData(AssesseeId, PremiseId, MonthId, Fyear, ref e); }
        }

        private static class GST4PurchaseRegister
        {
            /// <summary>
            /// Only an update route exists for this register, built on DalconnUpdate.
            /// </summary>
            public static bool Update(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnUpdate(new GST_4PurchaseRegisterMaster_DALC(c.Application), entities, ref e); }

            /// <summary>
            /// status is forwarded after MonthId to the DALC's ReportData unchanged.
            /// </summary>
            public static DataSet GetReportquaterly(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, int status, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new GST_4PurchaseRegisterMaster_DALC(c.Application).ReportData(AssesseeId, PremiseId, Fyear, MonthId, status, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// Calls GetInvoiceListQuarterly with the period as Fyear then MonthId, with the error
            /// converted out and back.
            /// </summary>
            public static DataSet PurchageRegisterMaster_GetInvoiceListQuarterly(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new GST_4PurchaseRegisterMaster_DALC(c.Application).GetInvoiceListQuarterly(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// IsError follows the ref error in both this signature and the DALC's
            /// GetInvoicelistData, and it is forwarded as is.
            /// </summary>
            public static DataSet GetInvoiceListData(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e, int IsError)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new GST_4PurchaseRegisterMaster_DALC(c.Application).GetInvoicelistData(AssesseeId, PremiseId, Fyear, MonthId, ref w, IsError);
                DalconnReturn(w, ref e);
                return ds;
            }
        }

        /// <summary>GSTR-3B offset of tax liability: GST_AdjustmentofOffsetLiability_DALC.</summary>
        private static class GST_3BOffsetLiablity
        {
            /// <summary>
            /// Insert and read both build a new GST_AdjustmentofOffsetLiability_DALC. The read
            /// passes the BrasatiaException straight through, while the insert goes through
            /// DalconnInsert.
            /// </summary>
            public static bool InsertGST_3BOffsetLiablity(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new GST_AdjustmentofOffsetLiability_DALC(c.Application), entities, ref e); }
            public static DataSet GetDataGST_3BOffsetLiablityById(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return new GST_AdjustmentofOffsetLiability_DALC(c.Application).GetDataGST_AdjustmentofOffsetLiabilityList(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
        }

        private static class GSTTransferLog
        {
            /// <summary>
            /// The insert and update routes use the shared helpers, and GetData calls
            /// GetDataGST_TransferLog with the BrasatiaException passed directly.
            /// </summary>
            public static bool InsertTransferLogMaster(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new GST_TransferLog_DALC(c.Application), entities, ref e); }
            public static bool UpdateTransferLogMaster(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnUpdate(new GST_TransferLog_DALC(c.Application), entities, ref e); }
            public static DataSet GetData(dalconnobj c, ref BrasatiaException.BrasatiaException e) { return new GST_TransferLog_DALC(c.Application).GetDataGST_TransferLog(ref e); }
        }

        /// <summary>The sale register taken from ELDABEX: SaleRegisterMaster_ELDABEX_DALC.</summary>
        private static class SaleRegister
        {
            /// <summary>
            /// The ids are double, matching SaleRegisterMaster_ELDABEX_DALC.GetCurrentMonthData,
            /// and the error is not converted.
            /// </summary>
            public static DataSet GetCurrentMonthData(dalconnobj c, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return new SaleRegisterMaster_ELDABEX_DALC(c.Application).GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
        }

        private static class GST1ASaleRegister
        {
            /// <summary>
            /// Every GST1ASaleRegister route builds its own SaleRegisterMaster_ELDABEX_DALC through
            /// this helper, one instance per call.
            /// </summary>
            private static SaleRegisterMaster_ELDABEX_DALC Dalc(dalconnobj c) { return new SaleRegisterMaster_ELDABEX_DALC(c.Application); }

            public static bool Insert(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(Dalc(c), entities, ref e); }
            /// <summary>
            /// The comparison and rollback reads take double ids. The pending-action checks below
            /// take long ids for the same DALC, so callers must match each route's declared types.
            /// </summary>
            public static DataSet GetDataForComparison(dalconnobj c, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return Dalc(c).GetDataForComparison(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
            public static DataSet GetDataRollBack(dalconnobj c, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return Dalc(c).GetDataForRollBack(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
            /// <summary>
            /// GetDataByDATA calls the DALC's GetDataById with the single long Id.
            /// </summary>
            public static DataSet GetDataByDATA(dalconnobj c, long Id, ref BrasatiaException.BrasatiaException e) { return Dalc(c).GetDataById(Id, ref e); }
            public static bool IfPendingActionsFound(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return Dalc(c).IfPendingActionsFound(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
            /// <summary>
            /// This quarterly check takes MonthId as a string, unlike its monthly twin
            /// IfPendingActionsFound, and forwards it unchanged to IfPendingActionsFoundQtry.
            /// </summary>
            public static bool IfPendingActionsFoundQrty(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException e) { return Dalc(c).IfPendingActionsFoundQtry(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
            public static bool IfActionsTakenin1A(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return Dalc(c).IfActionsTakenin1A(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
        }

        private static class GSTR1_AddSaleRegister
        {
            /// <summary>
            /// Uses the same DALC class as GST1ASaleRegister with double ids and returns the DALC's
            /// bool directly.
            /// </summary>
            public static bool CheckIfGSTR1AExists(dalconnobj c, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return new SaleRegisterMaster_ELDABEX_DALC(c.Application).CheckIfGSTR1AExists(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
        }

        private static class gst_jobworkmaster
        {
            public static bool Insertgst_jobworkmaster(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new gst_jobworkmaster_DALC(c.Application), entities, ref e); }

            /// <summary>
            /// ITC04FillingPrd is forwarded unchanged after MonthId, with the error converted out
            /// and back.
            /// </summary>
            public static DataSet GetDatagst_jobworkmasterList(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, int ITC04FillingPrd, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new gst_jobworkmaster_DALC(c.Application).GetDatagst_jobworkmasterList(AssesseeId, PremiseId, Fyear, MonthId, ITC04FillingPrd, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            public static DataSet GetDatagst_jobworkmasterList_Exist(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new gst_jobworkmaster_DALC(c.Application).GetDatagst_jobworkmasterList_Exist(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// _type and ITC04FillingPrd go to GetCurrentMonthData in that order, after the period
            /// values.
            /// </summary>
            public static DataSet GetCurrentMonthData(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, int _type, int ITC04FillingPrd, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new gst_jobworkmaster_DALC(c.Application).GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, _type, ITC04FillingPrd, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }

            /// <summary>
            /// The Remote suffix belongs to the route name only; it calls the DALC's
            /// GetDatasummary.
            /// </summary>
            public static DataSet GetDatasummaryRemote(dalconnobj c, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e)
            {
                WebtelException.WebtelException w = Carrier(e);
                DataSet ds = new gst_jobworkmaster_DALC(c.Application).GetDatasummary(AssesseeId, PremiseId, Fyear, MonthId, ref w);
                DalconnReturn(w, ref e);
                return ds;
            }
        }

        private static class gst_jobwork_to_mfgmaster
        {
            /// <summary>
            /// Saves job-work-to-manufacturer entities through DalconnInsert on a new
            /// gst_jobwork_to_mfgmaster_DALC.
            /// </summary>
            public static bool Insertgst_jobwork_to_mfgmaster(dalconnobj c, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException e) { return DalconnInsert(new gst_jobwork_to_mfgmaster_DALC(c.Application), entities, ref e); }
        }
    }
}
