/*
 * Forwards each DALC request made through the application object to a new PartyMaster_DALC,
 * SaleRegisterMaster_DALC, OrganisationMaster_DALC or GST_SettingMaster_DALC built on this
 * instance. No DALC object outlives its call. The wrappers take one of two shapes. Where the
 * target takes a BrasatiaException, AsBrasatia supplies one and the object used is written back to
 * the caller. Where it takes a WebtelException, the caller's object is passed through as is.
 * DALC_GFastTab1_DeleteP runs its own MySQL commands, and PeriodCommand builds the parameterised
 * delete and select for it.
 */
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// The DALC calls GetRemotClassObject makes through GSTApplicatationClass, joined to the DALC
    /// class methods that do the work (PartyMaster_DALC, SaleRegisterMaster_DALC,
    /// OrganisationMaster_DALC, GST_SettingMaster_DALC), each run against the organisation database.
    /// </summary>
    public partial class GSTApplicatationClass
    {
        /// <summary>
        /// Shape of the BrasatiaException wrappers: AsBrasatia gives the callee a non-null
        /// BrasatiaException, and the write-back after the call points the caller's variable at
        /// that object. A null or a plain WebtelException passed in therefore comes back replaced
        /// by the new BrasatiaException.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylist(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylist(Assesseeid, PremiseId, ref e);
            // The write-back happens whatever the query returned, so any status or log the DALC
            // set on e reaches the caller.
            webexception = e;
            return result;
        }

        /// <summary>
        /// Same shape as PartyMaster_DALC_GetDataPartylist; only the PartyMaster_DALC query called
        /// is different.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylistMerge(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistMerge(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Forwards to GetDataPartylistDAL_MergeRegister, whose name differs from this wrapper's.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylistMergeRegister(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistDAL_MergeRegister(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylist_onlyid_tin_name(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylist_onlyid_tin_name(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylistGet2A(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistGet2A(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Unlike the other party lists, this one also takes the financial year, which is passed
        /// straight through.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylist2AUnMapped(double Assesseeid, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylist2AUnMapped(Assesseeid, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylistGet2AAfterUpdate(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistGet2AAfterUpdate(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylistGet2ACDNAfterUpdate(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistGet2ACDNAfterUpdate(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylist_Reg(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylist_Reg(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylistForGSTR2B(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistForGSTR2B(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylist_New(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylist_New(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// partymasterId is a long passed alongside the double assessee and premise ids; the DALC
        /// method receives all three in that order.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylistbyID(double Assesseeid, double PremiseId, long partymasterId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistbyID(Assesseeid, PremiseId, partymasterId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Exposed under a print name but served by PartyMaster_DALC's GSTR-1 party summary for a
        /// single month.
        /// </summary>
        public DataSet DALC_Print_GSTR1_GetDataPartylistSummaryGSTR1(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistSummaryGSTR1(Fyear, MonthId, Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Quarterly form: the period is the month range from Str_MonthId to End_MonthId within
        /// Fyear, handed on exactly as given.
        /// </summary>
        public DataSet DALC_Print_GSTR1_GetDataPartylistSummaryGSTR1Qtrly(int Fyear, int Str_MonthId, int End_MonthId, double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistSummaryGSTR1Qtrly(Fyear, Str_MonthId, End_MonthId, Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataParty_ById(int prmPartyId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataParty_ById(prmPartyId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Returns the DALC's bool unchanged. The delete is scoped by the assessee and premise
        /// pair.
        /// </summary>
        public bool PartyMaster_DALC_DeletePartyMaster(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            bool result = new PartyMaster_DALC(this).DeletePartyMaster(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Looks the party up by PartyCode through the same CheckPartyExist call that
        /// PartyMaster_DALC_CheckPartyExist uses.
        /// </summary>
        public DataSet Print_Utility_DALC_ViewParty(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception, string PartyCode)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).CheckPartyExist(PartyCode, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Query reaches UpdatePartyMasterData as a ready statement text; this wrapper adds nothing
        /// to it.
        /// </summary>
        public bool PartyMaster_DALC_UpdatePartyMasterData(string Query, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            bool result = new PartyMaster_DALC(this).UpdatePartyMasterData(Query, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_CheckPartyUnitCodeExist(string PartyCode, string GSTIN, string UnitCode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).CheckPartyUnitCodeExist(PartyCode, GSTIN, UnitCode, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_CheckPartyExist(string PartyCode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).CheckPartyExist(PartyCode, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataVendorlist(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataVendorlist(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The ids are long here, while most of the party queries above take double.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataParyGstin_ByVendorID(long asseesseID, long premiseID, long vendorMasterId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataParyGstin_ByVendorID(asseesseID, premiseID, vendorMasterId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_CheckPartyCode(double Assesseeid, double PremiseId, string args_PartyCode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).CheckPartyCode(Assesseeid, PremiseId, args_PartyCode, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylist_ByUSPName(long Assesseeid, long PremiseId, long _InvoiceId, string ProcName, string FormName, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylist_ByUSPName(Assesseeid, PremiseId, _InvoiceId, ProcName, FormName, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The New variant keeps the BrasatiaException shape. GetDataPartylistByParty, just below,
        /// takes the WebtelException directly.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylistByPartyNew(long Assesseeid, long PremiseId, string PartyName, string ColumnName, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistByPartyNew(Assesseeid, PremiseId, PartyName, ColumnName, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Here the target method takes a WebtelException by ref, so the caller's object, null
        /// included, is passed as is with no AsBrasatia step. The local has the exact parameter
        /// type because ref requires it.
        /// </summary>
        public DataSet PartyMaster_DALC_GetDataPartylistByParty(long Assesseeid, long PremiseId, string PartyName, string ColumnName, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            DataSet result = new PartyMaster_DALC(this).GetDataPartylistByParty(Assesseeid, PremiseId, PartyName, ColumnName, ref e);
            webexception = e;
            return result;
        }

        public bool PartyMaster_DALC_IsGSTINExist(string PartyCode, string GSTIN, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).IsGSTINExist(PartyCode, GSTIN, AssesseeId, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public int PartyMaster_DALC_IsExistParty_InOtherTbl(long prmPartyId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            int result = new PartyMaster_DALC(this).IsExistParty_InOtherTbl(prmPartyId, ref e);
            webexception = e;
            return result;
        }

        public DataSet DALC_GetSpecificPartylist(double Assesseeid, double PremiseId, int FYear, int MonthId, ReturnType objReturnType, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            DataSet result = new PartyMaster_DALC(this).GetSpecificPartylist(Assesseeid, PremiseId, FYear, MonthId, objReturnType, ref e);
            webexception = e;
            return result;
        }

        public DataSet DALC_GetSelectedParty(double Assesseeid, double PremiseId, int FYear, int MonthId, string GSTINList, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            DataSet result = new PartyMaster_DALC(this).GetSelectedParty(Assesseeid, PremiseId, FYear, MonthId, GSTINList, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Hands the whole statement list to PartyMaster_DALC's generic Update and returns its
        /// bool.
        /// </summary>
        public bool DALC_UpdatepartyName(List<string> QueryList, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).Update(QueryList, ref e);
            webexception = e;
            return result;
        }

        public bool PartyMaster_DALC_IfPartyExists(long AssesseeId, long PremiseId, long PartyMasterId, string PartyGSTIN, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).IfPartyExist(AssesseeId, PremiseId, PartyMasterId, PartyGSTIN, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// AL is passed on as the untyped ArrayList the DALC method takes; its contents are not
        /// examined here.
        /// </summary>
        public DataSet PartyMaster_DALC_IsTransactionExistForParty(ArrayList AL, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            DataSet result = new PartyMaster_DALC(this).IsTransactionExistForParty(AL, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The vendor insert is served by PartyMaster_DALC.InsertVendorMaster.
        /// </summary>
        public bool VendorMaster_DALC_InsertVendorMaster(ArrayList VendorList, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).InsertVendorMaster(VendorList, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// ProcName, args_month and args_statecode are passed through untouched along with the ids
        /// and year.
        /// </summary>
        public DataSet GetDataDashBorad(long Assesseeid, long PremiseId, long args_fyear, string ProcName, int args_month, string args_statecode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataDashBorad(Assesseeid, PremiseId, args_fyear, ProcName, args_month, args_statecode, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetDataPartylist_RegUnreg(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetDataPartylist_RegUnreg(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// MergeParties lists the party ids to merge into PrimaryPartyid; the work is done by
        /// PartyMaster_DALC.GSTR_MergeParty.
        /// </summary>
        public bool GstRemote_MergeMaster(long AssesseeId, long PremiseId, int PrimaryPartyid, List<int> MergeParties, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).GSTR_MergeParty(AssesseeId, PremiseId, PrimaryPartyid, MergeParties, ref e);
            webexception = e;
            return result;
        }

        public bool GstRemote_PurchaseDataExits(long AssesseeId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).GstDALC_PurchaseDataExits(AssesseeId, ref e);
            webexception = e;
            return result;
        }

        public DataSet PartyMaster_DALC_GetPartyList(long Assesseeid, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new PartyMaster_DALC(this).GetPartyList(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Reuses IsExistParty_InOtherTbl and turns its count into a bool. A count of 3 gives true;
        /// 0 or any negative value gives false.
        /// </summary>
        public bool GSTRRemote_CHECDATAEXITS(long AssesseeId, long PremiseId, long partymasterid, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).IsExistParty_InOtherTbl(partymasterid, ref e) > 0;
            webexception = e;
            return result;
        }

        /// <summary>
        /// InsertNew takes the generic EntityPChild list. The Direct variant below passes typed
        /// GST_PartyMaster rows to InsertEntityList instead.
        /// </summary>
        public bool PartyMaster_DALC_InsertPartyMaster(List<EntityPChild> PartyMasterList, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).InsertNew(PartyMasterList, ref e);
            webexception = e;
            return result;
        }

        public bool PartyMaster_DALC_InsertPartyMasterDirect(List<GST_PartyMaster> PartyMasterList, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).InsertEntityList(PartyMasterList, ref e);
            webexception = e;
            return result;
        }

        public bool PartyMaster_DALC_UpdatePartyMaster(List<EntityPChild> PartyMasterList, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new PartyMaster_DALC(this).UpdateNew(PartyMasterList, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The SaleRegisterMaster_DALC wrappers use the same two shapes. Report queries go through
        /// AsBrasatia; inserts, deletes and invoice lookups pass the caller's WebtelException
        /// directly.
        /// </summary>
        public DataSet DALC_GFastTab1_GetDataSaleRateWiseDetails(double AssesseeId, double PremiseId, int Fyear, int MonthId, ReturnType objReturnType, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new SaleRegisterMaster_DALC(this).GetDataSaleRateWiseDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref e);
            webexception = e;
            return result;
        }

        public DataSet DALC_GFastTab1_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new SaleRegisterMaster_DALC(this).GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        public DataSet DALC_GetComparisonOf3b(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new SaleRegisterMaster_DALC(this).GetComparisonOf3b(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// MonthId is a string here and is handed on unparsed, unlike the int month that
        /// GetComparisonOf3b takes.
        /// </summary>
        public DataSet DALC_GetComparisonOf3bQuterly(double AssesseeId, double PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new SaleRegisterMaster_DALC(this).GetComparisonOf3bQuterly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        public bool DALC_GFastTab1_SaleRegisterMaster_DALC_InsertSaleRegisterMaster(List<EntityPChild> SaleRegisterList, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new SaleRegisterMaster_DALC(this).InsertNew(SaleRegisterList, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Two overloads share this name. This one deletes the given register rows through Delete;
        /// the one below calls DeleteSaleRegister with no row list.
        /// </summary>
        public bool DALC_GFastTab1_SaleRegisterMaster_DALC_DeleteSaleRegister(List<EntityPChild> SaleRegisterList, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new SaleRegisterMaster_DALC(this).Delete(SaleRegisterList, ref e);
            webexception = e;
            return result;
        }

        public bool DALC_GFastTab1_SaleRegisterMaster_DALC_DeleteSaleRegister(ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new SaleRegisterMaster_DALC(this).DeleteSaleRegister(ref e);
            webexception = e;
            return result;
        }

        public DataSet DALC_GetInvoiceDataByID(long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            DataSet result = new SaleRegisterMaster_DALC(this).GetInvoiceDataByID(InvoiceId, objComputaionSubGSTR, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Same lookup as DALC_GetInvoiceDataByID, with the default value of ComputaionSubGSTR in
        /// place of a caller's choice.
        /// </summary>
        public DataSet DALC_GetGSTR1InvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            DataSet result = new SaleRegisterMaster_DALC(this).GetInvoiceDataByID(InvoiceId, default(ComputaionSubGSTR), ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// InvoiceNo is checked together with InvoiceId and InvYear inside IfInvoiceExist; the bool
        /// comes back unchanged.
        /// </summary>
        public bool DALC_IfInvoiceExist(long AssesseeId, long PremiseId, int Fyear, long InvoiceId, string InvoiceNo, int InvYear, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception;
            bool result = new SaleRegisterMaster_DALC(this).IfInvoiceExist(AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, InvYear, ref e);
            webexception = e;
            return result;
        }

        public bool OrganisationMaster_DALC_Insert(List<EntityPChild> Organisation, ref WebtelException.WebtelException webexception)
        {
            // Delegates to the three-argument overload with a new empty location list, so
            // InsertOrganisationMaster always receives a non-null Locations list from this path.
            return OrganisationMaster_DALC_Insert(Organisation, new List<EntityPChild>(), ref webexception);
        }

        /// <summary>
        /// No error object is involved; the result of CheckAssesseeExist is returned directly.
        /// </summary>
        public bool OrganisationMaster_DALC_CheckAssesseeExist()
        {
            return new OrganisationMaster_DALC(this).CheckAssesseeExist();
        }

        /// <summary>The organisation master rows with their assessee (location) list (InsertOrganisationMaster).</summary>
        public bool OrganisationMaster_DALC_Insert(List<EntityPChild> Organisation, List<EntityPChild> Locations, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            bool result = new OrganisationMaster_DALC(this).InsertOrganisationMaster(Organisation, Locations, ref e);
            webexception = e;
            return result;
        }

        public DataSet LoadLogData(string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception, string ModuleName)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            // FromDate and ToDate must hold whole numbers as text. Convert.ToInt64 turns "12345"
            // into 12345 and a null string into 0, and throws FormatException on other text before
            // any query runs.
            DataSet result = new GST_SettingMaster_DALC(this).LoadSettingsLogData(System.Convert.ToInt64(FromDate), System.Convert.ToInt64(ToDate), Fyear, MonthId, AssesseeId, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet DALC_GFastTab1_GetDataSaleHSNDetails(double AssesseeId, double PremiseId, int Fyear, int MonthId, ReturnType objReturnType, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new SaleRegisterMaster_DALC(this).GetDataSaleHSNDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Type is handed on as the last argument, after the error object, to match the callee's
        /// parameter order.
        /// </summary>
        public DataSet DALC_GFastTab1_GetCurrentMonthDataNew(double AssesseeId, double PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception, int Type)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            DataSet result = new SaleRegisterMaster_DALC(this).GetCurrentMonthDataNew(AssesseeId, PremiseId, Fyear, MonthId, ref e, Type);
            webexception = e;
            return result;
        }

        /// <summary>The GSTR-1 data of one invoice, looked up by its number in the given year and month.</summary>
        public DataSet DALC_GFastTab1_GSTR1GetInvoiceList_API(double AssesseeId, double PremiseId, int Fyear, int MonthId, string invoiceNo, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = AsBrasatia(webexception);
            // The double ids are cast to long, which drops any fraction (12.9 becomes 12). Fyear
            // and MonthId are each passed twice, so both period pairs of GetInvoiceDataByInum get
            // the same year and month.
            DataSet result = new SaleRegisterMaster_DALC(this).GetInvoiceDataByInum((long)AssesseeId, (long)PremiseId, Fyear, MonthId, invoiceNo, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Deletes the named table's rows of one assessee, premise, financial year and month (the
        /// columns fk_assesseeid, fk_premiseid, FinanacialYear, MonthId) in the organisation
        /// database, and returns the rows that remain for that period.
        /// </summary>
        public DataSet DALC_GFastTab1_DeleteP(double AssesseeId, double PremiseId, int Fyear, int MonthId, string TableName, ref WebtelException.WebtelException webexception, LogTransaction dictionary)
        {
            // Starts empty so that every early exit returns an empty DataSet rather than null.
            DataSet ds = new DataSet();
            // A table name cannot be a command parameter, so it is quoted as a MySQL identifier
            // with each backtick doubled. For example, a`b becomes `a``b`, which keeps the whole
            // name inside one identifier.
            string table = "`" + TableName.Replace("`", "``") + "`";
            // The delete and the select share one WHERE text, so both address exactly the same
            // period. Its four values are bound by PeriodCommand.
            string where = " where fk_assesseeid = @assessee and fk_premiseid = @premise and FinanacialYear = @fyear and MonthId = @month";
            // When clscustomValidation.CompDetails rejects DBOrganisation, nothing runs and the
            // empty set is returned.
            if (!clscustomValidation.CompDetails(DBOrganisation))
                return ds;
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(DBOrganisation);
            // If the connection does not open, the empty set is returned and nothing is logged
            // here.
            if (db.OpenConnection())
            {
                // The delete runs first, so the select below reads the period as it stands after
                // the delete.
                MySqlCommand delete = PeriodCommand("delete from " + table + where, AssesseeId, PremiseId, Fyear, MonthId);
                // A negative result from ExecuteNonQuery is only logged, not reported as failure;
                // the select still runs and its rows become the result.
                if (db.ExecuteNonQuery(delete) < 0)
                    webexception.LogInfo("DeleteP: delete from " + TableName + " failed");
                // The select gets its own newly built command, and GetDataSet receives the
                // caller's error object.
                ds = db.GetDataSet(PeriodCommand("select * from " + table + where, AssesseeId, PremiseId, Fyear, MonthId), webexception);
                // The close sits inside the opened branch, matching the successful OpenConnection
                // above.
                db.CloseConnection();
            }
            return ds;
        }

        /// <summary>
        /// Builds a command carrying only its text and binds the four period values by name.
        /// AddWithValue types each value from its argument: double for the ids and int for the year
        /// and month.
        /// </summary>
        private static MySqlCommand PeriodCommand(string sql, double AssesseeId, double PremiseId, int Fyear, int MonthId)
        {
            MySqlCommand cmd = new MySqlCommand(sql);
            cmd.Parameters.AddWithValue("@assessee", AssesseeId);
            cmd.Parameters.AddWithValue("@premise", PremiseId);
            cmd.Parameters.AddWithValue("@fyear", Fyear);
            cmd.Parameters.AddWithValue("@month", MonthId);
            return cmd;
        }

        /// <summary>
        /// Reuses the caller's object when it already is a BrasatiaException. For null or any other
        /// WebtelException type, a new BrasatiaException is made, which the wrappers then write
        /// back over the caller's variable.
        /// </summary>
        private static BrasatiaException.BrasatiaException AsBrasatia(WebtelException.WebtelException webexception)
        {
            return webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
        }
    }
}
