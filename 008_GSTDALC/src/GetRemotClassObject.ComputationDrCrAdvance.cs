/*
 * Serves the computation, template, credit/debit note and advance calls of the remotable server
 * object. Each method builds a fresh DALC over the shared application object
 * obj_GSTApplicatationClass and returns that DALC's result, passing the error object by ref so the
 * DALC's error reaches the caller. Computation checks go to QueryMapDalc, template lookups to
 * DatabaseInitializer, sales notes to ProcedureDALC, GSTR-2 note queries to LookupMapDalc,
 * purchase notes to ReportCacheDalc2, and advances to the advance-tax and adjustment DALCs. Entity
 * lists arrive as bytes that EntityListDeserializer turns back into lists, and some DataSets leave
 * as bytes. No call depends on an earlier one.
 */
using System.Data;
using GSTEntity;
using GSTUtility;
using System;
using System.Collections.Generic;
using WebtelException;
using System.Runtime.Serialization.Formatters.Binary;
using System.Linq;
using Support;
namespace GSTDALC
{
    using WebtelException = WebtelException.WebtelException;

    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {
        #region Computation

        #region GST_DALC Implementation

        /// <summary>
        /// This is the quarterly validity check. MonthId is a string here, unlike the int month of
        /// the composition check below, and goes to QueryMapDalc as given. The bool is
        /// QueryMapDalc's answer, and any error travels in the ref object.
        /// </summary>
        public bool Computation_DALC_GetCheckInvalidDataQrtly(double AssesseeId, double PremiseId, int Fyear, string MonthId, ref WebtelException webexception)
        {
            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            return objComp.GetCheckInvalidDataQrtly(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Composition-dealer counterpart of the quarterly check. It takes the month as an int and
        /// returns QueryMapDalc's bool unchanged.
        /// </summary>
        public bool Computation_DALC_GetCheckInvalidDataComposition(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            return objComp.GetCheckInvalidDataComposition(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet Computation_DALC_GetInvalidSalesData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // Returns the invalid sales rows as a plain DataSet, unlike the purchase and note
            // variants below, which return bytes.
            return objComp.GetInvalidSalesData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Function to get Invalid Data list for purchase registered irrespective of Qrtly, Composition, Monthly
        /// </summary>        
        /// <param name="AssesseeId">Assessee Id</param> 
        /// <param name="PremiseId">Premise Id</param>      
        /// <param name="Fyear">Fyear Selected</param>             
        /// <param name="MonthId">Return Period Selected</param>  
        /// <param name="webexception">Exception object</param>
        /// <returns>Serialized DataSet</returns>
        public byte[] Computation_DALC_GetInvalidPurchaseData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // ByteArrayConverter.SerializeDataSet turns the DataSet into bytes, so the client gets
            // a byte array that it must convert back with the matching routine rather than a
            // DataSet.
            return ByteArrayConverter.SerializeDataSet(objComp.GetInvalidPurchaseData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception));
        }



        public byte[] Computation_DALC_GetInvalidDrCrNoteData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // Returns the invalid debit/credit note rows in the same byte form as the purchase
            // list above.
            return ByteArrayConverter.SerializeDataSet(objComp.GetInvalidDrCrNoteData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception));
        }
        /// <summary>
        /// Function to get Invalid Data list for advance tax registered irrespective of Qrtly, Composition, Monthly
        /// </summary>        
        /// <param name="AssesseeId">Assessee Id</param> 
        /// <param name="PremiseId">Premise Id</param>      
        /// <param name="Fyear">Fyear Selected</param>             
        /// <param name="MonthId">Return Period Selected</param>  
        /// <param name="webexception">Exception object</param>
        /// <returns>DataSet</returns>
        public DataSet Computation_DALC_GetInvalidAdvanceData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // The advance rows found invalid come back as a DataSet, like the sales variant.
            dsResult = objComp.GetInvalidAdvanceData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

            return dsResult;
        }

        public DataSet Computation_DALC_GetInvalidGSTR2DrCrData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // GSTR-2 side of the note check. It runs through the same QueryMapDalc as the
            // sales-side checks above.
            dsResult = objComp.GetInvalidGSTR2DrCrData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

            return dsResult;
        }

        public DataSet Computation_DALC_GetInvalidGSTR2AdvanceData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // GSTR-2 advance rows found invalid, returned as a DataSet.
            dsResult = objComp.GetInvalidGSTR2AdvanceData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

            return dsResult;
        }

        public DataSet Computation_DALC_GetGSTR4InvalidPurchaseData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // GSTR-4 purchase rows found invalid, from the same QueryMapDalc.
            dsResult = objComp.GetGSTR4InvalidPurchaseData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

            return dsResult;
        }

        /// <summary>
        /// Function to Computation Quaterly Data by Assesse Id and Premises Id and ComputationType and Month Id
        /// </summary>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="ComputationType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Computation_DALC_GetDataComputationQtrly(int Fyear, string MonthId, double Assesseeid, double PremiseId, int ComputationType, ref WebtelException webexception)
        {
            DataSet dsComputationData = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // The argument order here starts with year and month, then assessee and premise,
            // unlike the check methods above. It is passed to QueryMapDalc in that same order,
            // with ComputationType and the string MonthId unchanged.
            dsComputationData = objComp.GetDataComputationQtrly(Fyear, MonthId, Assesseeid, PremiseId, ComputationType, ref webexception);

            return dsComputationData;
        }

        //Function to Computation ISD Data by Assesse Id and Premises Id and Month Id       
        public DataSet Computation_DALC_GetDataComputationISD(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsComputationData = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // The ISD computation takes long ids rather than the double ids the other computation
            // calls use.
            dsComputationData = objComp.GetDataComputationISD(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);

            return dsComputationData;
        }

        //Function to get Annual Computation Data by Assesse Id, Premises Id, Fyear and State Code
        public DataSet Computation_DALC_GetComputationAnnual(long Assesseeid, long PremiseId, long args_fyear, string args_statecode, string ProcedureName, ref WebtelException webexception)
        {
            DataSet dsComputationData = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // ProcedureName is supplied by the caller and passed on to QueryMapDalc with the year
            // and state code, so the caller chooses what GetComputationAnnual runs.
            dsComputationData = objComp.GetComputationAnnual(Assesseeid, PremiseId, args_fyear, args_statecode, ProcedureName, ref webexception);

            return dsComputationData;
        }
        #endregion GST_DALC Implementation

        public DataSet Computation_GetPendingStatusRegSez(int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            QueryMapDalc objComp = new QueryMapDalc(obj_GSTApplicatationClass);
            // Pending registration status by year and month only, with no assessee or premise in
            // the call.
            return objComp.GetPendingStatusRegSez(Fyear, MonthId, ref webexception);
        }

        #endregion Computation

        #region Video Help

        /// <summary>
        /// This is the DALC Function to Get the List of all the Video Links Available
        /// </summary>
        /// <param name="webexception">Holds the Exception if any</param>
        /// <returns>Data Set with the List of Video Links</returns>
        public DataSet Get_VideoHelp(ref WebtelException webexception)
        {
            DataSet dsvideo = new DataSet();

            DatabaseInitializer objTemp = new DatabaseInitializer(obj_GSTApplicatationClass);
            // The video list comes from DatabaseInitializer, the DALC that serves the template
            // lookups below. TemplateUtility_DALC_GetVideoList further down calls its GetVideoList
            // method instead of Get_VideoHelp.
            return objTemp.Get_VideoHelp(ref webexception);
        }

        #endregion

        #region Template Utility
        public DataSet TemplateUtility_DALC_GetBackupTempData(ref WebtelException webexception)
        {
            // Each template lookup from here on builds a DatabaseInitializer over the same
            // application object and returns its DataSet.
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetBackupTempData(ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetGlobalData(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            // This one calls a DatabaseInitializer method that has the same name as this method.
            return objtemplateutility.TemplateUtility_DALC_GetGlobalData(ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetComputationStructure(GSTUtility.DealerType DType, int GSTVer, ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            // Computation layout for a dealer type and an int GST version, both passed through
            // unchanged.
            return objtemplateutility.GetComputationStructure(DType, GSTVer, ref webexception);
        }
        public DataSet TemplateUtility_DALC_GetDashBoardComputationStructure(GSTUtility.ReturnType Rtype, ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            // Dashboard variant keyed only by return type, with no dealer type.
            return objtemplateutility.GetDashBoardComputationStructure(Rtype, ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetReturnType(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetReturnType(ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetStateData(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetStateData(ref webexception);
        }

        #region GST_AdvanceTax
        public DataSet GST_AdvanceTax_DALC_GetAdvanceTaxList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsAdvlist = new DataSet();
            GST_AdvanceTaxImpDALC objAdvTax = new GST_AdvanceTaxImpDALC(obj_GSTApplicatationClass);
            // Advance-tax list built on GST_AdvanceTaxImpDALC.
            // AdvanceTaxImp_DALC_GetAdvanceTaxList further down calls the same GetAdvanceTaxList
            // with the same four period arguments.
            return objAdvTax.GetAdvanceTaxList(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion GST_AdvanceTax
        public DataSet TemplateUtility_DALC_GetDocType(string CategoryId, ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            // CategoryId is a string here and is passed through as given.
            return objtemplateutility.GetDocType(CategoryId, ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetRegTypeData(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetRegTypeData(ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetBankMasterData(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetBankMasterData(ref webexception);
        }

        /// <summary>
        /// Function to Get the HSN list
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet TemplateUtility_DALC_GetHSNlist(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            // HSN codes without rates. The two calls below return HSN and SAC lists with rates.
            return objtemplateutility.GetHSNlist(ref webexception);
        }
        public DataSet TemplateUtility_DALC_GetHSNListWithRate(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetHSNListWithRate(ref webexception);
        }
        public DataSet TemplateUtility_DALC_GetSACListWithRate(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetSACListWithRate(ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetGSTRNDates(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            // Return dates held in the template data.
            return objtemplateutility.GetGSTRNDates(ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetUQCMasterData(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            // UQC master list. The e-way variant below reads its own list through GetEwayUQCList.
            return objtemplateutility.GetUQCMasterData(ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetEwayUQCList(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetEwayUQCList(ref webexception);
        }

        public DataSet TemplateUtility_DALC_GetAuditRportTable(FormType objFormType, ref WebtelException webexception)
        {
            DatabaseInitializer ObjGST_TemplateUtilityDALC = new DatabaseInitializer(obj_GSTApplicatationClass);
            // Audit report table layout for one form type.
            return ObjGST_TemplateUtilityDALC.GetAuditRportTable(objFormType, ref webexception);
        }
        public DataSet TemplateUtility_DALC_GetDisableCells(FormType objFormType, int TableId, ref WebtelException webexception)
        {
            DatabaseInitializer ObjGST_TemplateUtilityDALC = new DatabaseInitializer(obj_GSTApplicatationClass);
            // Cells to disable for one table of a form type, where TableId picks the table.
            return ObjGST_TemplateUtilityDALC.GetDisableCells(objFormType, TableId, ref webexception);
        }
        public DataSet TemplateUtility_DALC_GetJsonTemplate(FormType objFormType, int FinancialYear, ref WebtelException webexception)
        {
            DatabaseInitializer ObjGST_TemplateUtilityDALC = new DatabaseInitializer(obj_GSTApplicatationClass);
            // JSON template for a form type and financial year, from a DatabaseInitializer method
            // that has the same name as this one.
            return ObjGST_TemplateUtilityDALC.TemplateUtility_DALC_GetJsonTemplate(objFormType, FinancialYear, ref webexception);
        }


        public DataSet Get_ANX1SummaryView(GSTUtility.DealerType DType, GSTUtility.ReturnType SummaryType, ref WebtelException webexception)
        {
            DataSet dsResult = new DataSet();

            DatabaseInitializer objGstTemp = new DatabaseInitializer(obj_GSTApplicatationClass);
            // The ANX1 summary view for a dealer type and a summary return type.
            return objGstTemp.GetANX1SummaryView(DType, SummaryType, ref webexception);
        }
        public DataSet TemplateUtility_DALC_GetExceptionHSN(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetExceptionHSN(ref webexception);
        }

        /// <summary>
        ///  This is the DALC Function to Get the List of all the Video Links Available
        /// </summary>
        /// <param name="webexception">Holds the Exception if any</param>
        /// <returns>Data Set with the List of Video Links</returns>
        public DataSet TemplateUtility_DALC_GetVideoList(ref WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetVideoList(ref webexception);
        }
        #endregion


        #region CreditDebitMaster
        public bool CrDb_DALC_Update(byte[] bData, ref WebtelException webexception)
        {
            // The bytes are turned back into an entity list and saved through
            // ProcedureDALC.Update. CreditDebitMaster_DALC_UpdateCreditDebitNote takes the same
            // path.
            List<EntityPChild> UpdateList = EntityListDeserializer.Deserialize(bData);
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            return objCrDb.Update(UpdateList, ref webexception);
        }
        #endregion //CreditDebitMaster



        #region CreditDebitNote
        /// <summary>
        /// Function to Insert Credit and Debit note into database
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool CreditDebitMaster_DALC_InsertCreditDebitNote(byte[] bData, ref WebtelException webexception)
        {
            List<EntityPChild> SaleRegisterList = EntityListDeserializer.Deserialize(bData);
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Sales notes are inserted by ProcedureDALC.InsertCreditDebitNote. Purchase notes
            // further down go through ReportCacheDalc2 instead.
            return objCrDb.InsertCreditDebitNote(SaleRegisterList, ref webexception);
        }
        #endregion //CreditDebitNote

        /// <summary>
        /// Takes the entity list itself, with no byte step, and runs the same insert as
        /// CreditDebitMaster_DALC_InsertCreditDebitNote.
        /// </summary>
        public bool DebitcreditnoteInsert(List<EntityPChild> SaleRegisterList, ref WebtelException webexception)
        {

            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            return objCrDb.InsertCreditDebitNote(SaleRegisterList, ref webexception);
        }
        public bool CreditDebitRegisterMaster_DALC_DeleteCreditDebitRegisterMaster(ref WebtelException webexception)
        {
            ProcedureDALC objsales = new ProcedureDALC(obj_GSTApplicatationClass);
            // Deletes with no key arguments. CrDbPurchase_DALC_DeleteCrDbNote calls this same
            // ProcedureDALC method.
            return objsales.CreditDebitRegisterMaster_DALC_DeleteCreditDebitRegisterMaster(ref webexception);
        }
        public DataSet DALC_GetDrCrData(long InvoiceId, ref WebtelException webexception)
        {
            ProcedureDALC objSaleBeyond = new ProcedureDALC(obj_GSTApplicatationClass);
            // Note details for one invoice id.
            return objSaleBeyond.DALC_GetDrCrData(InvoiceId, ref webexception);
        }

        public bool GST_CreditDebitRegisterMaster_DALC_IfNoteExist(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, int noteFyear, ref WebtelException webexception)
        {
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Fyear and noteFyear are two separate years, and both are passed through. The GSTR-2
            // existence check below takes no note year.
            return objCrDb.GST_CreditDebitRegisterMaster_DALC_IfNoteExist(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, noteFyear, ref webexception);
        }

        public DataSet GST_DbCr_DALC_GetDbCrListYearly(double Assesseeid, double PremiseId, int Fyear, ref WebtelException webexception)
        {
            DataSet dsDbCrListYearly = new DataSet();
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Note list for a whole year.
            return objCrDb.GST_DbCr_DALC_GetDbCrListYearly(Assesseeid, PremiseId, Fyear, ref webexception);
        }

        public DataSet GetDbCrList(double Assesseeid, double PremiseId, int Fyear, ref WebtelException webexception)
        {
            DataSet dsCrDb = new DataSet();
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Calls the three-argument GetDbCrList. GST_DbCr_DALC_GetDbCrList below calls its
            // overload that also takes MonthId.
            return objCrDb.GetDbCrList(Assesseeid, PremiseId, Fyear, ref webexception);
        }

        public byte[] GST_GetInvoiceListConsolidate_DALC_GetDbCrList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsCrDb = new DataSet();

            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Consolidated note list for the month, returned as bytes through ByteArrayConverter.
            return ByteArrayConverter.SerializeDataSet(objCrDb.GST_GetInvoiceListConsolidate_DALC_GetDbCrList(Assesseeid, PremiseId, Fyear, MonthId, ref webexception));
        }

        public DataSet GST_DbCr_DALC_GetCurrentMonthData(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsDbCrDetail = new DataSet();
            ProcedureDALC objDbCr = new ProcedureDALC(obj_GSTApplicatationClass);
            // Current-month sales notes.
            return objDbCr.GST_DbCr_DALC_GetCurrentMonthData(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }


        #region g3g-12250 DrCr Note Summary + Edit feature
        public bool GSTR2_DebitCreditNoteRegister_DALC_IfNoteExist(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref WebtelException webexception)
        {
            LookupMapDalc objCrDb = new LookupMapDalc(obj_GSTApplicatationClass);
            // GSTR-2 note existence check through LookupMapDalc, with the same arguments as the
            // sales check minus noteFyear.
            return objCrDb.GSTR2_DebitCreditNoteRegister_DALC_IfNoteExist(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, ref webexception);
        }

        public DataSet GSTR2_DbCr_DALC_GetCurrentMonthData(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsDbCrDetail = new DataSet();
            LookupMapDalc objDbCr = new LookupMapDalc(obj_GSTApplicatationClass);
            // GSTR-2 counterpart of GST_DbCr_DALC_GetCurrentMonthData, served by LookupMapDalc.
            return objDbCr.GSTR2_DbCr_DALC_GetCurrentMonthData(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        public bool DbCrNoteMaster_DALC_DeleteNoteByNoteId(long NoteId, ref WebtelException webexception)
        {
            ProcedureDALC objCredDeb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Deletes one note by its id and returns ProcedureDALC's bool.
            return objCredDeb.DbCrNoteMaster_DALC_DeleteNoteByNoteId(NoteId, ref webexception);
        }

        public DataSet GST_DbCr_DALC_GetDbCrList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsCrDb = new DataSet();
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            dsCrDb = objCrDb.GetDbCrList(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
            // Setting RemotingFormat to Xml makes the DataSet serialize as XML when it is sent
            // back across the remoting boundary. Within this file, only this method sets it.
            dsCrDb.RemotingFormat = SerializationFormat.Xml;
            return dsCrDb;
        }


        public DataSet GST_DbCr_DALC_GetDbCrListByNoteNum(double Assesseeid, double PremiseId, int Fyear, int MonthId, string NoteNum, ref WebtelException webexception)
        {
            DataSet dsCrDb = new DataSet();
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Narrows the month's notes to one note number.
            return objCrDb.GST_DbCr_DALC_GetDbCrListByNoteNum(Assesseeid, PremiseId, Fyear, MonthId, NoteNum, ref webexception);

        }


        /// <summary>
        /// Function to get DrCr list of current month only.
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet CreditDebitMaster_DALC_GetDrCrData_dup(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Month-level note data from ProcedureDALC's CreditDebitMaster_DALC_GetDrCrData_dup.
            return objCrDb.CreditDebitMaster_DALC_GetDrCrData_dup(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion


        #region DrCrGSTR2
        public DataSet GSTR2_DbCr_DALC_GetDbCrListYearly(double Assesseeid, double PremiseId, int Fyear, ref WebtelException webexception)
        {
            DataSet dsDbCrListYearly = new DataSet();
            LookupMapDalc objCrDb = new LookupMapDalc(obj_GSTApplicatationClass);
            // GSTR-2 note list for a whole year.
            return objCrDb.GSTR2_DbCr_DALC_GetDbCrListYearly(Assesseeid, PremiseId, Fyear, ref webexception);
        }

        public DataSet GSTR2_DbCr_DALC_GetGSTR2SettledNotes(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsExternal = new DataSet();
            LookupMapDalc objCrDb = new LookupMapDalc(obj_GSTApplicatationClass);
            // Settled GSTR-2 notes for the month. The ids are long here rather than double.
            return objCrDb.GSTR2_DbCr_DALC_GetGSTR2SettledNotes(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet GSTR2_DbCr_DALC_GetCDN_EligibilityITC(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsExternal = new DataSet();
            LookupMapDalc objCrDb = new LookupMapDalc(obj_GSTApplicatationClass);
            // CDN ITC eligibility rows for the month, from LookupMapDalc.
            return objCrDb.GSTR2_DbCr_DALC_GetCDN_EligibilityITC(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Function to get the DebitCredit Notes Summary
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GSTR2_DebitCredit_Note_Summary(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            LookupMapDalc objCrDb = new LookupMapDalc(obj_GSTApplicatationClass);
            // GSTR-2 note summary. The ratewise variant further down calls
            // GSTR2_DebitCredit_Note_SummaryRatewise on the same DALC.
            return objCrDb.GSTR2_DebitCredit_Note_Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion DrCrGSTR2

        public DataSet GST_DebitCreditNoteMaster_DALC_GetDrCrDataByNoteNum(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref WebtelException webexception, long noteid = 0)
        {
            DataSet dsDbCrDetail = new DataSet();
            ProcedureDALC objDbCr = new ProcedureDALC(obj_GSTApplicatationClass);
            // noteid defaults to 0 and is passed on as given. Because it follows the ref argument,
            // callers that leave it out send 0.
            return objDbCr.GST_DebitCreditNoteMaster_DALC_GetDrCrDataByNoteNum(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref webexception, noteid);
        }

        #region g3g-12250 DrCrAmend
        public byte[] GST_GetInvoiceListConsolidate_DALC_GetDbCrListAmended(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsCrDb = new DataSet();

            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Amended consolidated note list, returned as bytes like its unamended counterpart.
            return ByteArrayConverter.SerializeDataSet(objCrDb.GST_GetInvoiceListConsolidate_DALC_GetDbCrListAmended(Assesseeid, PremiseId, Fyear, MonthId, ref webexception));
        }

        /// <summary>
        /// Function to Check if credit debit noteno. exist in the database for selected month (g3g-12250 DrCrAmend)
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="InvoiceNo"></param>
        /// <param name="NtType"></param>
        /// <param name="noteId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_DebitCreditNoteMaster_DALC_IsNoteNumExistAmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, string NtType, long noteId, ref WebtelException webexception)
        {
            ProcedureDALC objCredDeb = new ProcedureDALC(obj_GSTApplicatationClass);

            // noteId is passed on together with the note number and type, in the order the DALC
            // method takes them.
            return objCredDeb.GST_DebitCreditNoteMaster_DALC_IsNoteNumExistAmended(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, NtType, noteId, ref webexception);
        }
        #endregion g3g-12250 DrCrAmend

        #region G34U4-16148
        /// <summary>
        /// Function to get the DebitCredit Notes Summary Ratewise (G34U4-16148)
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GSTR2_DebitCredit_Note_SummaryRatewise(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            LookupMapDalc objCrDb = new LookupMapDalc(obj_GSTApplicatationClass);
            // Rate-wise split of the GSTR-2 note summary.
            return objCrDb.GSTR2_DebitCredit_Note_SummaryRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion G34U4-16148

        #region g34u4-16572 DrCrList by NoteNum // irrespective of Month, for AmendView Feature
        public DataSet GST_DebitCreditNoteMaster_DALC_GetDrCrDataByNoteNumAmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref WebtelException webexception, long noteid = 0, long Org_NoteId = 0)
        {
            DataSet dsDbCrDetail = new DataSet();
            ProcedureDALC objDbCr = new ProcedureDALC(obj_GSTApplicatationClass);
            // noteid and Org_NoteId both default to 0 and are passed on in that order after the
            // error object.
            return objDbCr.GST_DebitCreditNoteMaster_DALC_GetDrCrDataByNoteNumAmended(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref webexception, noteid, Org_NoteId);
        }
        #endregion G34U4-16572  DrCrList by NoteNum // irrespective of Month, for AmendView Feature

        #region G34U4-17585 DrCrAmd by Fyear
        public DataSet GST_DebitCreditNoteMaster_DALC_GetAmmendedListYearly(long AssesseeId, long PremiseId, int Fyear, ref WebtelException webexception)
        {
            DataSet dsDbCrListYearly = new DataSet();
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            // Amended notes for a whole year.
            return objCrDb.GST_DebitCreditNoteMaster_DALC_GetAmmendedListYearly(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        #endregion G34U4-17585 DrCrAmd by Fyear

        #region PurchaseDrCrNote
        public bool CrDbPurchase_DALC_InsertCrDbNote(byte[] bData, ref WebtelException webexception)
        {
            List<EntityPChild> PurchaseRegisterList = EntityListDeserializer.Deserialize(bData);
            ReportCacheDalc2 objCrDb = new ReportCacheDalc2(obj_GSTApplicatationClass);
            // Purchase notes are inserted through ReportCacheDalc2, not ProcedureDALC.
            return objCrDb.InsertCreditDebitNote(PurchaseRegisterList, ref webexception);
        }
        public bool CrDbPurchase_DALC_DeleteCrDbNote(ref WebtelException webexception)
        {
            ProcedureDALC objPurchase = new ProcedureDALC(obj_GSTApplicatationClass);
            // The purchase delete calls the same ProcedureDALC method as
            // CreditDebitRegisterMaster_DALC_DeleteCreditDebitRegisterMaster.
            return objPurchase.CreditDebitRegisterMaster_DALC_DeleteCreditDebitRegisterMaster(ref webexception);
        }
        /// <summary>
        /// Function to Get Credit/Debit Note details
        /// </summary>
        /// <param name="InvoiceId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet DALC_GetPurchaseDrCrData(long InvoiceId, ref WebtelException webexception)
        {
            ReportCacheDalc2 objPurchase = new ReportCacheDalc2(obj_GSTApplicatationClass);
            return objPurchase.DALC_GetPurchaseDrCrData(InvoiceId, ref webexception);
        }


        public DataSet DALC_GetPurchaseDrCrData2B(long InvoiceId, ref WebtelException webexception)
        {
            ReportCacheDalc2 objPurchase = new ReportCacheDalc2(obj_GSTApplicatationClass);
            // The 2B variant of the purchase note details for one invoice id.
            return objPurchase.DALC_GetPurchaseDrCrData2B(InvoiceId, ref webexception);
        }

        public DataSet DALC_GetGSTR2ADrCrList(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref WebtelException webexception)
        {
            DataSet dsRegMaster = new DataSet();
            ReportCacheDalc2 objPurchase = new ReportCacheDalc2(obj_GSTApplicatationClass);
            // formType 0 takes the plain GSTR-2A list. Any other value, negatives included, takes
            // the consolidated one, so 0 goes to DALC_GetGSTR2ADrCrList while 1 or 2 goes to
            // DALC_GetGSTR2ADrCrListConsolidate. formType itself is not passed on, but IsISD is.
            if (formType == 0)
            {
                dsRegMaster = objPurchase.DALC_GetGSTR2ADrCrList(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
            }
            else
            {
                dsRegMaster = objPurchase.DALC_GetGSTR2ADrCrListConsolidate(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
            }
            objPurchase = null;
            return dsRegMaster;
        }
        /// <summary>
        /// Function to update Purchase DrCr note
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool CrDbPurchase_DALC_UpdateCrDbNote(byte[] bData, ref WebtelException webexception)
        {
            List<EntityPChild> UpdateList = EntityListDeserializer.Deserialize(bData);
            ReportCacheDalc2 objCrDb = new ReportCacheDalc2(obj_GSTApplicatationClass);
            return objCrDb.Update(UpdateList, ref webexception);
        }

        /// <summary>
        /// Function to Get GSTR2A in Approvals Screen based on AssesseeId
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <returns></returns>
        public DataSet DALC_GetGSTR2ADrCrListForApproval(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref WebtelException webexception)
        {
            DataSet dsRegMaster = new DataSet();
            ReportCacheDalc2 objPurchase = new ReportCacheDalc2(obj_GSTApplicatationClass);
            // Always returns the plain list, the one formType 0 chooses in DALC_GetGSTR2ADrCrList
            // above.
            return objPurchase.DALC_GetGSTR2ADrCrList(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
        }

        public DataSet DALC_GetGSTR2ASettledNotes(long AssesseeId, long PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref WebtelException webexception)
        {
            DataSet dtGSTR2DPsettled = new DataSet();
            ReportCacheDalc2 objPurchaseRegisterMasterDALC = new ReportCacheDalc2(obj_GSTApplicatationClass);
            // Same formType rule as DALC_GetGSTR2ADrCrList: 0 gives the plain settled notes and
            // anything else gives the consolidated ones.
            if (formType == 0)
            {
                dtGSTR2DPsettled = objPurchaseRegisterMasterDALC.DALC_GetGSTR2ASettledNotes(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
            }
            else
            {
                dtGSTR2DPsettled = objPurchaseRegisterMasterDALC.DALC_GetGSTR2ASettledNotesConsolidate(AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
            }
            objPurchaseRegisterMasterDALC = null;
            return dtGSTR2DPsettled;
        }
        public bool GST_DbCrPurchase_DALC_GetCFSData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref WebtelException webexception)
        {
            ReportCacheDalc2 objPurchase = new ReportCacheDalc2(obj_GSTApplicatationClass);
            // Returns a bool from the four-argument overload of DALC_GetGSTR2ASettledNotes, which
            // takes no formType or IsISD. It is a different method from the DataSet overload used
            // above.
            return objPurchase.DALC_GetGSTR2ASettledNotes(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        #endregion PurchaseDrCrNote

        #region Advance
        public DataSet AdvanceTaxImp_DALC_GetAdvanceById(double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, ref WebtelException webexception)
        {
            DataSet dsAdvExtl = new DataSet();

            GST_AdvanceTaxImpDALC objAdvTax = new GST_AdvanceTaxImpDALC(obj_GSTApplicatationClass);
            // One advance, selected by Id within the period.
            return objAdvTax.GetAdvanceById(AssesseeId, PremiseId, Fyear, MonthId, Id, ref webexception);
        }


        //--Function call for Button Save in AdvanceTax Import
        //AdvanceTax Import   
        public bool GST_AdvanceTaxImp_DALC_InsertRegMaster(byte[] bData, ref WebtelException webexception)
        {
            List<EntityPChild> importList = EntityListDeserializer.Deserialize(bData);
            GST_AdvanceTaxImpMasterDALC objAdvImpMasDALC = new GST_AdvanceTaxImpMasterDALC(obj_GSTApplicatationClass);
            // The import bytes become an entity list that the master DALC's
            // InsertGST_AdvanceTaxImportMaster saves.
            return objAdvImpMasDALC.InsertGST_AdvanceTaxImportMaster(importList, ref webexception);
        }


        //--Function to Delete the record from GST_AdvanceTaxImp table 
        public bool AdvanceTaxImp_DALC_DeleteRegMaster(byte[] bData, ref WebtelException webexception)
        {
            //Deserialize Step
            List<EntityPChild> UpdateList = EntityListDeserializer.Deserialize(bData);

            //Delete from DataBase
            GST_AdvanceTaxImpMasterDALC objAdvDel = new GST_AdvanceTaxImpMasterDALC(obj_GSTApplicatationClass);
            // The delete takes the deserialized entity list rather than an id, so the entities
            // carry what DeleteRegMaster removes.
            return objAdvDel.DeleteRegMaster(UpdateList, ref webexception);
        }

        public DataSet AdvanceTaxImp_DALC_GetCurrentYearData(double AssesseeId, double PremiseId, int Fyear, ref WebtelException webexception)
        {
            DataSet dsRegMaster = new DataSet();

            GST_AdvanceTaxImpDALC objAdvance = new GST_AdvanceTaxImpDALC(obj_GSTApplicatationClass);
            // Advance rows for a whole year.
            return objAdvance.GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        /// <summary>
        /// Function to Fetch Data from GST_AdvanceTaxImp Table by passing AssesseeId
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet AdvanceTaxImp_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsRegMaster = new DataSet();

            GST_AdvanceTaxImpDALC objAdvance = new GST_AdvanceTaxImpDALC(obj_GSTApplicatationClass);
            // Month-level counterpart of the yearly call above.
            return objAdvance.GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public bool GST_AdvanceTaxImp_DALC_DeleteAdvanceTaxRegister(ref WebtelException webexception)
        {
            GST_AdvanceTaxImpDALC objsales = new GST_AdvanceTaxImpDALC(obj_GSTApplicatationClass);
            // Runs Delete_GST_AdvanceTaxImp with no key arguments.
            return objsales.Delete_GST_AdvanceTaxImp(ref webexception);
        }
        #endregion //Advance import

        #region Doc Existing
        public bool DALC_IfDocExist(long AssesseeId, long PremiseId, int Fyear, long InvoiceId, string InvoiceNo, ref WebtelException webexception)
        {
            GST_AdvanceTaxImpMasterDALC objAdv = new GST_AdvanceTaxImpMasterDALC(obj_GSTApplicatationClass);
            // Checks whether a document exists, by id and number within the year, through the
            // master DALC.
            return objAdv.DALC_IfDocExist(AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, ref webexception);
        }
        #endregion Doc Existing and Amended 

        #region Advance Amend View
        /// <summary>
        /// Function to Get Advance Import data By InvoiceId
        /// </summary>
        /// <param name="InvoiceId"></param>
        /// <returns></returns>
        public DataSet DALC_GetAdvanceTaxImpInvoiceData(long InvoiceId, ref WebtelException webexception)
        {
            DataSet dsRegMaster = new DataSet();
            GST_AdvanceTaxImpDALC objSale = new GST_AdvanceTaxImpDALC(obj_GSTApplicatationClass);
            // Advance import data for one invoice id.
            return objSale.DALC_GetAdvanceTaxImpInvoiceData(InvoiceId, ref webexception);
        }

        #endregion Advance Amend View

        #region AdvanceList

        /// <summary>
        /// Function to Fetch Data from GST_AdvanceTaxImp Table by passing AssesseeId
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet AdvanceTaxImp_DALC_GetAdvanceTaxList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException webexception)
        {
            DataSet dsAdvCurrMonth = new DataSet();
            GST_AdvanceTaxImpDALC objAdvance = new GST_AdvanceTaxImpDALC(obj_GSTApplicatationClass);
            // Makes the same GetAdvanceTaxList call as GST_AdvanceTax_DALC_GetAdvanceTaxList
            // above.
            return objAdvance.GetAdvanceTaxList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public bool AdvanceTaxImp_DALC_DeleteRecordById(long AdvanceId, ref WebtelException webexception)
        {
            GST_AdvanceTaxImpDALC objAdv = new GST_AdvanceTaxImpDALC(obj_GSTApplicatationClass);
            // Deletes one advance by its id.
            return objAdv.DeleteRecordById(AdvanceId, ref webexception);
        }
        #endregion AdvanceList

        #region Amend Advance
        /// <summary>
        /// Description: Function to Update in GST Advance
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool AdvanceTaxImp_DALC_UpdateAdvanceTax(byte[] bData, ref WebtelException webexception)
        {
            //Deserializing the Data
            List<EntityPChild> UpdateList = EntityListDeserializer.Deserialize(bData);
            GST_AdvanceTaxImpMasterDALC objAdvTax = new GST_AdvanceTaxImpMasterDALC(obj_GSTApplicatationClass);
            // Updates through the master DALC's Update with the deserialized list.
            return objAdvTax.Update(UpdateList, ref webexception);
        }
        #endregion Amead Advance

        #region g34u4-17142 Advance Adjustment
        /// <summary>
        /// Description: G34U4-17142 Function to check if advance is already utilized
        /// </summary>
        /// <param name="InvoiceId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool DALC_IsDocUtilized(long InvoiceId, ref WebtelException webexception)
        {
            GST_AdvanceTaxImpMasterDALC objAdv = new GST_AdvanceTaxImpMasterDALC(obj_GSTApplicatationClass);
            return objAdv.IsDocUtilized(InvoiceId, ref webexception);
        }

        /// <summary>
        /// Description: G34U4-17142 Function to Get advance adjustment data by AdvanceId
        /// </summary>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="FormType"></param>
        /// <param name="AdvanceId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_AdvanceAdjustment_DALC_GetDataAdjustmentByAdvanceId(int Fyear, int MonthId, double Assesseeid, double PremiseId, int FormType, double AdvanceId, ref WebtelException webexception)
        {
            GST_AdvanceAdjustmentDALC BL = new GST_AdvanceAdjustmentDALC(obj_GSTApplicatationClass);

            // The arguments go in the order year, month, assessee, premise, form type, advance id,
            // which is the order the DALC method takes.
            return BL.GST_AdvanceAdjustment_DALC_GetDataAdjustmentByAdvanceId(Fyear, MonthId, Assesseeid, PremiseId, FormType, AdvanceId, ref webexception);
        }

        public bool gst_advanceadjustment_DALC_Insertgst_advanceadjustment(byte[] bData, ref WebtelException webexception)
        {
            GST_AdvanceAdjustmentDALC BL = new GST_AdvanceAdjustmentDALC(obj_GSTApplicatationClass);
            // The DALC is built before the bytes are deserialized. If Deserialize throws, the
            // insert below never runs.
            List<EntityPChild> SaleRegisterList = EntityListDeserializer.Deserialize(bData);

            return BL.gst_advanceadjustment_DALC_Insertgst_advanceadjustment(SaleRegisterList, ref webexception);
        }

        public DataSet GST_AdvanceAdjustment_DALC_GetDataGST_AdvanceAdjustmentList(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref WebtelException webexception)
        {
            GST_AdvanceAdjustmentDALC BL = new GST_AdvanceAdjustmentDALC(obj_GSTApplicatationClass);

            // Adjustment list for the period.
            return BL.GST_AdvanceAdjustment_DALC_GetDataGST_AdvanceAdjustmentList(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }

        public DataSet gst_advanceadjustment_DALC_GetDatagst_advanceadjustmentById(double prmgst_advanceadjustmentId, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref WebtelException webexception)
        {
            GST_AdvanceAdjustmentDALC BL = new GST_AdvanceAdjustmentDALC(obj_GSTApplicatationClass);

            // One adjustment, selected by its id within the period.
            return BL.gst_advanceadjustment_DALC_GetDatagst_advanceadjustmentById(prmgst_advanceadjustmentId, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }

        public DataSet GST_AdvanceAdjustment_DALC_GetDataSaleRegisterByPartyList(int Fyear, int MonthId, double Assesseeid, double PremiseId,
            string PartyIdList, int FormType, ref WebtelException webexception)
        {
            GST_AdvanceAdjustmentDALC BL = new GST_AdvanceAdjustmentDALC(obj_GSTApplicatationClass);

            // PartyIdList is one string that carries the parties, passed on as given, so its
            // format is whatever the DALC method expects.
            return BL.GST_AdvanceAdjustment_DALC_GetDataSaleRegisterByPartyList(Fyear, MonthId, Assesseeid, PremiseId, PartyIdList, FormType, ref webexception);
        }


        public DataSet GST_AdvanceAdjustment_DALC_GetDataSaleRegister(int Fyear, int MonthId, double Assesseeid, double PremiseId,
            double PartyMasterId, int FormType, ref WebtelException webexception)
        {
            GST_AdvanceAdjustmentDALC BL = new GST_AdvanceAdjustmentDALC(obj_GSTApplicatationClass);

            // Single-party variant of the call above, with the party id as a double.
            return BL.GST_AdvanceAdjustment_DALC_GetDataSaleRegister(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType, ref webexception);
        }
        #endregion
    }
}
