/*
 * Exposes GST return data operations as remote-callable methods. Each one is a thin pass-through:
 * it creates a new data-access object for the call and forwards its arguments, always with the
 * shared obj_GSTApplicatationClass field as the first argument. Because the class derives from
 * MarshalByRefObject, callers in another application domain reach these methods through a proxy,
 * so arguments and results cross that boundary. Save-style methods take a byte[] payload, turn it
 * into a List<EntityPChild> with ByteArrayToObject and pass the list on, while most read methods
 * return the DataSet produced by the data-access call. Every method passes the caller's
 * webexception by reference, so anything the data-access layer assigns to it reaches the caller.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
   public partial class GetRemotClassObject :MarshalByRefObject,IDisposable
   {
       #region Other Method
        /// <summary>
        /// Saves the eligible ITC figures for one period and premise. The decimals come in ten
        /// groups (a1 to a5, b1, b2, c, d1, d2) of four values each (itax, ctax, stax, cess), so 40
        /// amounts, followed by five string flags and five decimal flags. The result is whatever
        /// bool the data-access save returns.
        /// </summary>
        public bool Insertgst_3beligibleitc(int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
     decimal a1_itax, decimal a1_ctax, decimal a1_stax, decimal a1_cess,
     decimal a2_itax, decimal a2_ctax, decimal a2_stax, decimal a2_cess,
     decimal a3_itax, decimal a3_ctax, decimal a3_stax, decimal a3_cess,
     decimal a4_itax, decimal a4_ctax, decimal a4_stax, decimal a4_cess,
     decimal a5_itax, decimal a5_ctax, decimal a5_stax, decimal a5_cess,
     decimal b1_itax, decimal b1_ctax, decimal b1_stax, decimal b1_cess,
     decimal b2_itax, decimal b2_ctax, decimal b2_stax, decimal b2_cess,
     decimal c_itax, decimal c_ctax, decimal c_stax, decimal c_cess,
     decimal d1_itax, decimal d1_ctax, decimal d1_stax, decimal d1_cess,
     decimal d2_itax, decimal d2_ctax, decimal d2_stax, decimal d2_cess, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // Arguments are forwarded in exactly the order received. All 40 amounts and the five
            // FlagN values share the decimal type, so swapping two of them still compiles and
            // silently stores a figure under the wrong heading. A new parameter must be added in
            // the same position in both signatures.
            return new GST_3BElegibleITC_DALC().SaveG3B_ITCDate(obj_GSTApplicatationClass, Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception,
         a1_itax, a1_ctax, a1_stax, a1_cess,
         a2_itax, a2_ctax, a2_stax, a2_cess,
         a3_itax, a3_ctax, a3_stax, a3_cess,
         a4_itax, a4_ctax, a4_stax, a4_cess,
         a5_itax, a5_ctax, a5_stax, a5_cess,
         b1_itax, b1_ctax, b1_stax, b1_cess,
         b2_itax, b2_ctax, b2_stax, b2_cess,
         c_itax, c_ctax, c_stax, c_cess,
         d1_itax, d1_ctax, d1_stax, d1_cess,
         d2_itax, d2_ctax, d2_stax, d2_cess, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
        }

        #region 3b_exmnilnongst
        /// <summary>
        /// Saves the exempt and non-GST amounts for one period, each split into an inter-state and
        /// an intra-state figure, together with the same five string and five decimal flags the
        /// other 3B saves take.
        /// </summary>
        public bool Insertgst_3bexmnilnongst(int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
     decimal exempt_interstate, decimal exempt_intrastate,
     decimal non_interstate, decimal non_intrastate, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // The four amounts go through in the order exempt_interstate, exempt_intrastate,
            // non_interstate, non_intrastate. Each is a decimal, so the order of the call alone
            // decides which column receives which value.
            return new GST_3BExmniLNonGST_DALC().SaveG3B_InterIntra(obj_GSTApplicatationClass, Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception,
             exempt_interstate, exempt_intrastate,
             non_interstate, non_intrastate, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
        }
        #endregion

        #region 3b_Paymentoftax
        /// <summary>
        /// Saves the tax payment table as four rows, with prefixes int, cen, st and cess. Each row
        /// holds nine decimals: taxpayable, the four tax heads, TDS paid, cash paid, interest and
        /// late fee. That makes 4 × 9 = 36 amounts ahead of the flags.
        /// </summary>
        public bool Insertgst_3bpaymentoftax(int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
     decimal int_taxpayable, decimal int_inttax, decimal int_centax, decimal int_sttax, decimal int_cess, decimal int_taxpaidtds, decimal int_taxpaidcash, decimal int_interest, decimal int_latefee,
     decimal cen_taxpayable, decimal cen_inttax, decimal cen_centax, decimal cen_sttax, decimal cen_cess, decimal cen_taxpaidtds, decimal cen_taxpaidcash, decimal cen_interest, decimal cen_latefee,
     decimal st_taxpayable, decimal st_inttax, decimal st_centax, decimal st_sttax, decimal st_cess, decimal st_taxpaidtds, decimal st_taxpaidcash, decimal st_interest, decimal st_latefee,
     decimal cess_taxpayable, decimal cess_inttax, decimal cess_centax, decimal cess_sttax, decimal cess_cess, decimal cess_taxpaidtds, decimal cess_taxpaidcash, decimal cess_interest, decimal cess_latefee,
 string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // The rows pass through row by row in the received order. Keeping each row's nine
            // values together and in sequence is what lets the receiving method read them
            // positionally.
            return new GST_3BPaymentOfTax_DALC().SaveG3B_PaymentOfTax(obj_GSTApplicatationClass, Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception,
     int_taxpayable, int_inttax, int_centax, int_sttax, int_cess, int_taxpaidtds, int_taxpaidcash, int_interest, int_latefee,
     cen_taxpayable, cen_inttax, cen_centax, cen_sttax, cen_cess, cen_taxpaidtds, cen_taxpaidcash, cen_interest, cen_latefee,
     st_taxpayable, st_inttax, st_centax, st_sttax, st_cess, st_taxpaidtds, st_taxpaidcash, st_interest, st_latefee,
     cess_taxpayable, cess_inttax, cess_centax, cess_sttax, cess_cess, cess_taxpaidtds, cess_taxpaidcash, cess_interest, cess_latefee,
     FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
        }
        #endregion

        #region 3b_tdstcscredit
        /// <summary>
        /// Saves TDS and TCS credit. The tds group arrives as itax, ctax, sttax, but the tcs group
        /// arrives as ctax, itax, sttax. Callers must follow each group's own order, because
        /// nothing here reorders them.
        /// </summary>
        public bool Insertgst_3btdstcscredit(int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
     decimal tds_itax, decimal tds_ctax, decimal tds_sttax,
     decimal tcs_ctax, decimal tcs_itax, decimal tcs_sttax, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // The six amounts are forwarded in the same mixed order they arrived in, so the
            // receiving method must expect the tcs ctax before the tcs itax.
            return new GST_3BTdsTCSCredit_DALC().SaveTdsTCSCredit(obj_GSTApplicatationClass, Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception,
     tds_itax, tds_ctax, tds_sttax,
     tcs_ctax, tcs_itax, tcs_sttax, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
        }
        #endregion
        /// <summary>
        /// Saves authorised signatory rows sent as a byte payload. The bool result comes straight
        /// from the data-access insert.
        /// </summary>
        public bool GST_AuthorisedSignatory_DALC_InsertGST_AuthorisedSignatory(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            // The payload becomes a List<EntityPChild> here, so the caller must build bData in the
            // form ByteArrayToObject reads.
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_AuthorisedSignatory_DALC().GST_AuthorisedSignatory_DALC_InsertGST_AuthorisedSignatory(obj_GSTApplicatationClass, stc, ref webexception);
        }
        /// <summary>
        /// This overload takes no assessee or premise arguments and returns the signatory list
        /// DataSet produced by the data-access call.
        /// </summary>
        public DataSet GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_AuthorisedSignatory_DALC().GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryList(obj_GSTApplicatationClass, ref webexception);

        }

        /// <summary>
        /// This overload narrows the list to one assessee and premise. The ids are doubles here,
        /// while several filing-step methods below use long ids.
        /// </summary>
        public DataSet GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryList(double AsssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_AuthorisedSignatory_DALC().GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryList(obj_GSTApplicatationClass, AsssesseeId, PremiseId, ref webexception);

        }
        /// <summary>
        /// Fetches one signatory record by its id and returns the DataSet the data-access call
        /// yields.
        /// </summary>
        public DataSet GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryById(double prmGST_AuthorisedSignatoryId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_AuthorisedSignatory_DALC().GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryById(obj_GSTApplicatationClass, prmGST_AuthorisedSignatoryId, ref webexception);
        }

        /// <summary>
        /// Removes signatory data for an assessee and premise pair. The bool result is passed back
        /// unchanged.
        /// </summary>
        public bool GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {

            return new GST_AuthorisedSignatory_DALC().GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId(obj_GSTApplicatationClass, Assesseeid, PremiseId, ref webexception);

        }

        /// <summary>
        /// Narrower delete that adds KMPId to the assessee and premise keys, passed to its own
        /// data-access method.
        /// </summary>
        public bool GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseIdKMPId(double Assesseeid, double PremiseId, double KMPId, ref BrasatiaException.BrasatiaException webexception)
        {

            return new GST_AuthorisedSignatory_DALC().GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseIdKMPId(obj_GSTApplicatationClass, Assesseeid, PremiseId, KMPId, ref webexception);

        }





        /// <summary>
        /// Saves partner rows from a byte payload, using the same payload-to-list step as the
        /// signatory save.
        /// </summary>
        public bool GST_Partner_DALC_InsertGST_Partner(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_Partner_DALC().GST_Partner_DALC_InsertGST_Partner(obj_GSTApplicatationClass, stc, ref webexception);
        }

        /// <summary>
        /// Returns the partner list with no filter arguments.
        /// </summary>
        public DataSet GST_Partner_DALC_GetDataGST_PartnerList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_Partner_DALC().GST_Partner_DALC_GetDataGST_PartnerList(obj_GSTApplicatationClass, ref webexception);

        }

        /// <summary>
        /// Partner list overload keyed by assessee and premise.
        /// </summary>
        public DataSet GST_Partner_DALC_GetDataGST_PartnerList(double AsssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_Partner_DALC().GST_Partner_DALC_GetDataGST_PartnerList(obj_GSTApplicatationClass, AsssesseeId, PremiseId, ref webexception);

        }
        /// <summary>
        /// Fetches a single partner by id through the partner data-access object, even though the
        /// method's name carries the signatory prefix.
        /// </summary>
        public DataSet GST_AuthorisedSignatory_DALC_GetDataGST_PartnerById(double prmGST_PartnerId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_Partner_DALC().GST_Partner_DALC_GetDataGST_PartnerById(obj_GSTApplicatationClass, prmGST_PartnerId, ref webexception);
        }

        /// <summary>
        /// Partner delete keyed by assessee and premise, returning the data-access bool.
        /// </summary>
        public bool GST_Partner_DALC_DeleteByAsseseeIdPremiseId(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {

            return new GST_Partner_DALC().GST_Partner_DALC_DeleteByAsseseeIdPremiseId(obj_GSTApplicatationClass, Assesseeid, PremiseId, ref webexception);

        }

        /// <summary>
        /// Partner delete that adds KMPId as a third key.
        /// </summary>
        public bool GST_Partner_DALC_DeleteByAsseseeIdPremiseIdKMPId(double Assesseeid, double PremiseId, double KMPId, ref BrasatiaException.BrasatiaException webexception)
        {

            return new GST_Partner_DALC().GST_Partner_DALC_DeleteByAsseseeIdPremiseIdKMPId(obj_GSTApplicatationClass, Assesseeid, PremiseId, KMPId, ref webexception);

        }

        #region START GST_GSTRFilingStatus_DALC
        /// <summary>
        /// Inserts filing status rows from a byte payload.
        /// </summary>
        public bool GST_GSTRFilingStatus_DALC_InsertGST_GSTRFilingStatus(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_GSTRFilingStatus_DALC().GST_GSTRFilingStatus_DALC_InsertGST_GSTRFilingStatus(obj_GSTApplicatationClass, stc, ref webexception);
        }

        /// <summary>
        /// Updates filing status rows through the filing status data-access object. It takes the
        /// same payload shape as the insert above.
        /// </summary>
        public bool SaleRegisterMaster_DALC_UpdateGST_GSTRFilingStatus(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_GSTRFilingStatus_DALC().GST_GSTRFilingStatus_DALC_UpdateGST_GSTRFilingStatus(obj_GSTApplicatationClass, stc, ref webexception);
        }
        /// <summary>
        /// Filing status list for one assessee, premise, year and month, further narrowed by the
        /// return type string.
        /// </summary>
        public DataSet GST_GSTRFilingStatus_DALC_GetDataGST_GSTRFilingStatusList(double AssesseeID, double PremiseID, int Fyear, int MonthID, string objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingStatus_DALC().GST_GSTRFilingStatus_DALC_GetDataGST_GSTRFilingStatusList(obj_GSTApplicatationClass, AssesseeID, PremiseID, Fyear, MonthID, objReturnType, ref webexception);

        }

        /// <summary>
        /// Fetches one filing status record by its id.
        /// </summary>
        public DataSet GST_GSTRFilingStatus_DALC_GetDataGST_GSTRFilingStatusById(double prmGST_GSTRFilingStatusId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingStatus_DALC().GST_GSTRFilingStatus_DALC_GetDataGST_GSTRFilingStatusById(obj_GSTApplicatationClass, prmGST_GSTRFilingStatusId, ref webexception);
        }

        /// <summary>
        /// Uses long ids and takes MonthId before Fyear, which is the reverse of the list method
        /// above. Callers switching between the two must swap the order of those arguments.
        /// </summary>
        public DataSet GST_GSTRFilingStatus_DALC_CheckGSTRSaveStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingStatus_DALC().GST_GSTRFilingStatus_DALC_CheckGSTRSaveStatus(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref webexception);
        }
        #endregion

        #region WGSTHelpCenter
        /// <summary>
        /// Returns the organisation DataSet from GST_WgstOrgListDALC with no filter.
        /// </summary>
        public DataSet GST_WgstOrgData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_WgstOrgListDALC().GST_GetWgstOrg(obj_GSTApplicatationClass, ref webexception);
        }

        /// <summary>
        /// Inserts an organisation name and passes on whatever int the data-access insert returns.
        /// </summary>
        public int GST_GST_WgstOrgInsert(String orgname, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_WgstOrgListDALC().GST_GST_WgstOrgInsert(obj_GSTApplicatationClass, orgname, ref webexception);
        }

        #region GST_GST_Wgst_Backup

        /// <summary>
        /// Returns nothing, so the caller learns how the backup went only through webexception or a
        /// thrown exception.
        /// </summary>
        public void GST_GST_Wgst_Backup(String filename, ref BrasatiaException.BrasatiaException webexception)
        {
            new GST_WgstOrgListDALC().GST_GST_Wgst_Backup(obj_GSTApplicatationClass, filename, ref webexception);
        }
        #endregion

        #region GST_GST_Wgst_BackupNew

        /// <summary>
        /// Like GST_GST_Wgst_Backup, but it also passes dbname. It reports results only through
        /// webexception or an exception.
        /// </summary>
        public void GST_GST_Wgst_BackupNew(String filename, String dbname, ref BrasatiaException.BrasatiaException webexception)
        {
            new GST_WgstOrgListDALC().GST_GST_Wgst_BackupNew(obj_GSTApplicatationClass, filename, dbname, ref webexception);
        }
        #endregion

        #region GST_GST_Wgst_Restore

        /// <summary>
        /// Restore takes the new database name first and the backup file second, the reverse of the
        /// backup methods' file-then-name order.
        /// </summary>
        public void GST_GST_Wgst_Restore(String NewdbName, String backupfile, ref BrasatiaException.BrasatiaException webexception)
        {
            new GST_WgstOrgListDALC().GST_GST_Wgst_Restore(obj_GSTApplicatationClass, NewdbName, backupfile, ref webexception);
        }
        #endregion
        #endregion
        #region START GST_GSTRFilingErrorMaster_DALC
        /// <summary>
        /// Inserts filing error rows from a byte payload.
        /// </summary>
        public bool GST_GSTRFilingErrorMaster_DALC_InsertGST_GSTRFilingErrorMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_GSTRFilingErrorMaster_DALC().GST_GSTRFilingErrorMaster_DALC_InsertGST_GSTRFilingErrorMaster(obj_GSTApplicatationClass, stc, ref webexception);
        }

        /// <summary>
        /// Returns the full filing error list with no filter.
        /// </summary>
        public DataSet GST_GSTRFilingErrorMaster_DALC_GetDataGST_GSTRFilingErrorMasterList( ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingErrorMaster_DALC().GST_GSTRFilingErrorMaster_DALC_GetDataGST_GSTRFilingErrorMasterList(obj_GSTApplicatationClass, ref webexception);

        }

        /// <summary>
        /// Fetches one filing error record by its long id.
        /// </summary>
        public DataSet GST_GSTRFilingErrorMaster_DALC_GetDataGST_GSTRFilingErrorMasterById(long prmGST_GSTRFilingErrorMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingErrorMaster_DALC().GST_GSTRFilingErrorMaster_DALC_GetDataGST_GSTRFilingErrorMasterById(obj_GSTApplicatationClass, prmGST_GSTRFilingErrorMasterId, ref webexception);
        }

        /// <summary>
        /// Returns the errors tied to one filing status id, which is passed as a double.
        /// </summary>
        public DataSet GST_GSTRFilingErrorMaster_DALC_GetGSTRFilingErrorList(double GSTRFillingStatusID, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingErrorMaster_DALC().GST_GSTRFilingErrorMaster_DALC_GetGSTRFilingErrorList(obj_GSTApplicatationClass, GSTRFillingStatusID, ref webexception);
        }
        #endregion

        #region GST_GSTRFilingModuleSteps_DALC
        /// <summary>
        /// Filed and Submit are out parameters passed straight through. C# requires the data-access
        /// method to assign both before it returns normally, so a caller always gets values when no
        /// exception is thrown.
        /// </summary>
        public bool GetSubmit_FilingStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out int Filed, out int Submit, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_GSTRFilingModuleSteps_DALC().GetSubmit_FilingStatus(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, out Filed, out Submit, ref webexception);
        }

        /// <summary>
        /// This overload calls GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS, keyed by assessee,
        /// premise, month and year only.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS(long AsseesseID, long PremiseID, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingModuleSteps_DALC().GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, ref webexception);
        }
        /// <summary>
        /// Adding monthidQuterly switches the call to a different data-access method,
        /// GetSubmitStatusDS3B. The argument count alone decides which query runs.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS(long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingModuleSteps_DALC().GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS3B(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear,monthidQuterly, ref webexception);
        }

        /// <summary>
        /// Updates a module step keyed by the RefID string, setting Status and StatusCode, and
        /// returns the data-access bool.
        /// </summary>
        public bool GST_GSTRFilingModuleSteps_DALC_UpdateGST_GSTRFilingModuleSteps(string RefID, string Status, string StatusCode, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_GSTRFilingModuleSteps_DALC().GST_GSTRFilingModuleSteps_DALC_UpdateGST_GSTRFilingModuleSteps(obj_GSTApplicatationClass, RefID, Status, StatusCode, ref webexception);
        }

        /// <summary>
        /// Returns the submit response DataSet for a period and return type, narrowed by the Action
        /// string.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetGSTRSubmitDataResponse(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingModuleSteps_DALC().GST_GSTRFilingModuleSteps_DALC_GetGSTRSubmitDataResponse(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, Action, ref webexception);
        }

        /// <summary>
        /// Inserts module step rows from a byte payload.
        /// </summary>
        public bool GST_GSTRFilingModuleSteps_DALC_InsertGST_GSTRFilingModuleSteps(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            // The data-access object is held in a local only for this single call, so nothing
            // carries over between calls.
            GST_GSTRFilingModuleSteps_DALC objfilingmodulesteps = new GST_GSTRFilingModuleSteps_DALC();
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return objfilingmodulesteps.GST_GSTRFilingModuleSteps_DALC_InsertGST_GSTRFilingModuleSteps(obj_GSTApplicatationClass, stc, ref webexception);
        }

        /// <summary>
        /// Returns every module step row with no filter.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsList( ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingModuleSteps_DALC().GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsList(obj_GSTApplicatationClass, ref webexception);

        }

        /// <summary>
        /// Fetches one module step by its long id.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsById(long prmGST_GSTRFilingModuleStepsId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingModuleSteps_DALC().GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsById(obj_GSTApplicatationClass, prmGST_GSTRFilingModuleStepsId, ref webexception);
        }

        /// <summary>
        /// Step status for one assessee, premise, period and return type.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingModuleSteps_DALC().GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsStatus(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref webexception);

        }

        /// <summary>
        /// Same keys as the submit response query plus Action, routed to the check method of the
        /// module steps data-access object.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_CheckGSTRSubmitFillingStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingModuleSteps_DALC().GST_GSTRFilingModuleSteps_DALC_CheckGSTRSubmitFillingStatus(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, Action, ref webexception);

        }

        #endregion

        #region GST_GSTRFilingSteps_DALC
        /// <summary>
        /// Takes only the month and year, with no assessee or premise, and returns the filing steps
        /// the data-access call yields for that period.
        /// </summary>
        public DataSet GetGST_GSTFillingStepallALL(int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingSteps_DALC().GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepallALL(obj_GSTApplicatationClass, MonthId, Fyear, ref webexception);
        }

        /// <summary>
        /// Filing steps for one assessee, premise, period and return type.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStep(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingSteps_DALC().GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStep(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref webexception);
        }

        /// <summary>
        /// Inserts filing step rows from a byte payload through a locally held data-access object.
        /// </summary>
        public bool GST_GSTRFilingSteps_DALC_InsertGST_GSTRFilingSteps(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_GSTRFilingSteps_DALC objfilingstep = new GST_GSTRFilingSteps_DALC();
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return objfilingstep.GST_GSTRFilingSteps_DALC_InsertGST_GSTRFilingSteps(obj_GSTApplicatationClass, stc, ref webexception);
        }

        /// <summary>
        /// Returns the full filing step list.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetDataGST_GSTRFilingStepsList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingSteps_DALC().GST_GSTRFilingSteps_DALC_GetDataGST_GSTRFilingStepsList(obj_GSTApplicatationClass, ref webexception);

        }

        /// <summary>
        /// Fetches one filing step by its long id.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetDataGST_GSTRFilingStepsById(long prmGST_GSTRFilingStepsId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingSteps_DALC().GST_GSTRFilingSteps_DALC_GetDataGST_GSTRFilingStepsById(obj_GSTApplicatationClass, prmGST_GSTRFilingStepsId, ref webexception);
        }
        /// <summary>
        /// Clears filing records in two data-access calls and returns true only when the steps call
        /// reports true and the status call that follows also reports true.
        /// </summary>
        public bool DeleteWrongReturnFilingstaus(ref BrasatiaException.BrasatiaException webexception)
        {
            // The false start is replaced at once by the first call's result.
            bool flag = false;
            // The steps cleanup runs first, and its result decides whether the status cleanup runs
            // at all.
            flag = new GST_GSTRFilingSteps_DALC().DeleteWrongReturnFilingstaus(obj_GSTApplicatationClass, ref webexception);
            // When the steps call returns false, the status call is skipped and false goes back to
            // the caller.
            if(flag)
            {
                // Both calls receive the same webexception reference. When both run, the caller
                // sees whatever webexception holds after this second call.
                flag = new GST_GSTRFilingStatus_DALC().DeleteWrongReturnFilingstaus(obj_GSTApplicatationClass, ref webexception);
            }

            // At this point flag holds the steps result if the status call was skipped, or the
            // status result if it ran.
            return flag;
        }

        /// <summary>
        /// Quarterly variant. monthidQuterly is forwarded alongside MonthId, and the data-access
        /// method decides how the two are used.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepallQtrly(long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingSteps_DALC().GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepallQtrly(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, monthidQuterly, ref webexception);
        }

        /// <summary>
        /// Filing steps across return types for one assessee, premise and period, with no return
        /// type filter.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepall(long AsseesseID, long PremiseID, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingSteps_DALC().GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepall(obj_GSTApplicatationClass, AsseesseID, PremiseID, MonthId, Fyear, ref webexception);
        }

        /// <summary>
        /// Yearly variant that takes only Fyear, with no month argument.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepYearly(long AsseesseID, long PremiseID, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingSteps_DALC().GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepYearly(obj_GSTApplicatationClass, AsseesseID, PremiseID, Fyear, ref webexception);
        }

        /// <summary>
        /// Fyear is a String here, unlike the int year every other method in this file takes, so
        /// callers must pass it as text.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingLastFive(long AsseesseID, long PremiseID, String Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTRFilingSteps_DALC().GST_GSTRFilingSteps_DALC_GetGST_GSTFillingLastFive(obj_GSTApplicatationClass, AsseesseID, PremiseID, Fyear, ref webexception);
        }
        #endregion

        #region GST_UQCMapping_DALC

        /// <summary>
        /// Returns the UQC mapping list.
        /// </summary>
        public DataSet GST_UQCMapping_DALC_GetUqcMappingList(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UQCMapping_DALC().GST_UQCMapping_DALC_GetUqcMappingList(obj_GSTApplicatationClass, ref webexception);
        }

        /// <summary>
        /// Returns the data used to build UQC mappings through a separate data-access method from
        /// the list above.
        /// </summary>
        public DataSet GST_UQCMapping_DALC_GetDataForUqcMapping(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UQCMapping_DALC().GST_UQCMapping_DALC_GetDataForUqcMapping(obj_GSTApplicatationClass, ref webexception);
        }

        /// <summary>
        /// Saves UQC mappings from a byte payload.
        /// </summary>
        public bool GST_UQCMapping_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_UQCMapping_DALC().GST_UQCMapping_DALC_Insert(obj_GSTApplicatationClass, stc, ref webexception);
        }
        #endregion


        #region GST_B2CS_DALC
        /// <summary>
        /// Inserts B2CS rows from a byte payload. The method shares its name with the data-access
        /// class it creates.
        /// </summary>
        public bool GST_B2CS_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_B2CS_DALC().GST_B2CS_DALC_Insert(obj_GSTApplicatationClass, stc, ref webexception);
        }

        /// <summary>
        /// B2CS data for one assessee, premise, year and month, with double ids.
        /// </summary>
        public DataSet GST_B2CS_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_B2CS_DALC().GST_B2CS_DALC_GetCurrentMonthData(obj_GSTApplicatationClass, AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        #endregion

        #region GST_2ATRANSACTIONS_DALC
        /// <summary>
        /// Inserts 2A transaction rows from a byte payload.
        /// </summary>
        public bool GST_2ATRANSACTIONS_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_2ATRANSACTIONS_DALC().GST_2ATRANSACTIONS_DALC_Insert(obj_GSTApplicatationClass, stc, ref webexception);
        }
        /// <summary>
        /// 2A data for a period, selected further by the ReturnType and ReturnModule values from
        /// GSTUtility, which pass through unchanged.
        /// </summary>
        public DataSet GST_2ATRANSACTIONS_DALC_Get2ATransData(double AssesseeId, double PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_2ATRANSACTIONS_DALC().GST_2ATRANSACTIONS_DALC_Get2ATransData(obj_GSTApplicatationClass, AssesseeId, PremiseId, Fyear, Monthid,obj_ReturnType, obj_ReturnModule, ref webexception);
        }
        #endregion
        #region START GST_FileToken_DALC
        /// <summary>
        /// File token data for one period, with long ids.
        /// </summary>
        public DataSet GST_FileToken_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_FileToken_DALC().GST_FileToken_DALC_GetCurrentMonthData(obj_GSTApplicatationClass, AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        /// <summary>
        /// Same keys as GetCurrentMonthData plus an int FormType, routed to its own data-access
        /// method.
        /// </summary>
        public DataSet GST_FileToken_DALC_GetCurrentMonthDataByFormType(long AssesseeId, long PremiseId, int Fyear, int Monthid, int FormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_FileToken_DALC().GST_FileToken_DALC_GetCurrentMonthDataByFormType(obj_GSTApplicatationClass, AssesseeId, PremiseId, Fyear, Monthid, FormType, ref webexception);
        }
        /// <summary>
        /// Token lookup keyed by period, ReturnType and ReturnModule.
        /// </summary>
        public DataSet GST_FileToken_DALC_GetToken(long AssesseeId, long PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
         {
            return new GST_FileToken_DALC().GST_FileToken_DALC_GetToken(obj_GSTApplicatationClass, AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref webexception);
        }
        /// <summary>
        /// Annual token lookup with no month or module, only Fyear and ReturnType.
        /// </summary>
        public DataSet GST_FileToken_DALC_GetTokenAnnual(long AssesseeId, long PremiseId, int Fyear, GSTUtility.ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_FileToken_DALC().GST_FileToken_DALC_GetTokenAnnual(obj_GSTApplicatationClass, AssesseeId, PremiseId, Fyear, obj_ReturnType, ref webexception);
        }
        /// <summary>
        /// Takes the same arguments as GetToken but calls the data-access method
        /// GST_FileToken_DALC_GetToken1 instead.
        /// </summary>
        public DataSet GST_FileToken_DALC_GetToken1(long AssesseeId, long PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_FileToken_DALC().GST_FileToken_DALC_GetToken1(obj_GSTApplicatationClass, AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref webexception);
        }

        /// <summary>
        /// Inserts file token rows from a byte payload.
        /// </summary>
        public bool GST_FileToken_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objcustomer = ByteArrayToObject(bData);
            return new GST_FileToken_DALC().GST_FileToken_DALC_Insert(obj_GSTApplicatationClass, objcustomer, ref webexception);
        }
        /// <summary>
        /// Updates file token rows from a payload of the same list type as the insert.
        /// </summary>
        public bool GST_FileToken_DALC_Update(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objcustomer = ByteArrayToObject(bData);
            return new GST_FileToken_DALC().GST_FileToken_DALC_Update(obj_GSTApplicatationClass, objcustomer, ref webexception);
        }
        #endregion
        #region GST_AdjustmentofOffsetLiability_DALC

        /// <summary>
        /// Inserts offset liability adjustment rows from a byte payload.
        /// </summary>
        public bool GST_AdjustmentofOffsetLiability_DALC_InsertGST_AdjustmentofOffsetLiability(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> stc = ByteArrayToObject(bData);
            return new GST_AdjustmentofOffsetLiability_DALC().GST_AdjustmentofOffsetLiability_DALC_InsertGST_AdjustmentofOffsetLiability(obj_GSTApplicatationClass, stc, ref webexception);
        }

        /// <summary>
        /// Adjustments for one assessee, premise, year and month.
        /// </summary>
        public DataSet GST_AdjustmentofOffsetLiability_DALC_GetDataGST_AdjustmentofOffsetLiabilityList(double AssesseeID, double PremiseId, int FYear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_AdjustmentofOffsetLiability_DALC().GST_AdjustmentofOffsetLiability_DALC_GetDataGST_AdjustmentofOffsetLiabilityList(obj_GSTApplicatationClass, AssesseeID, PremiseId, FYear, MonthId, ref webexception);
        }

        /// <summary>
        /// Fetches one adjustment by its long id.
        /// </summary>
        public DataSet GST_AdjustmentofOffsetLiability_DALC_GetDataGST_AdjustmentofOffsetLiabilityById(long prmGST_AdjustmentofOffsetLiabilityId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_AdjustmentofOffsetLiability_DALC().GST_AdjustmentofOffsetLiability_DALC_GetDataGST_AdjustmentofOffsetLiabilityById(obj_GSTApplicatationClass, prmGST_AdjustmentofOffsetLiabilityId, ref webexception);
        }
        #endregion

        #region GST_GSTINStatus_DALC
        /// <summary>
        /// Looks up GSTIN status rows matching the SearchGSTIN string.
        /// </summary>
        public DataSet GST_GSTINStatus_DALC_GetGST_GSTINStatusByGSTIN(string SearchGSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTINStatus_DALC().GST_GSTINStatus_DALC_GetGST_GSTINStatusByGSTIN(obj_GSTApplicatationClass, SearchGSTIN, ref webexception);
        }
        /// <summary>
        /// Returns the GSTIN status DataSet with no search argument.
        /// </summary>
        public DataSet GST_GSTINStatus_DALC_GetGST_GSTINStatus(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTINStatus_DALC().GST_GSTINStatus_DALC_GetGST_GSTINStatus(obj_GSTApplicatationClass, ref webexception);
        }
        /// <summary>
        /// Inserts GSTIN status rows from a byte payload.
        /// </summary>
        public bool GST_GSTINStatus_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objcustomer = ByteArrayToObject(bData);
            return new GST_GSTINStatus_DALC().GST_GSTINStatus_DALC_Insert(obj_GSTApplicatationClass, objcustomer, ref webexception);
        }
        /// <summary>
        /// The only method here that returns a byte[] instead of a DataSet. Callers must convert
        /// the bytes back themselves.
        /// </summary>
        public byte[] GstRemote_GetDataSearchBulk(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // The data-access result is passed through CommonFuction.ObjectToByteArray before it
            // is returned.
            return new CommonFuction().ObjectToByteArray(new GST_GSTINStatus_DALC().GST_GSTINStatus_GetDataSearchBulk(obj_GSTApplicatationClass, ref webexception));

        }
        /// <summary>
        /// Deletes stored search data and returns the data-access bool.
        /// </summary>
        public bool GST_GSTINStatus_DeleteSearchData(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_GSTINStatus_DALC().GST_GSTINStatus_DeleteSearchData(obj_GSTApplicatationClass, ref webexception);
        }
        /// <summary>
        /// Routes to GST_FilingStatus_DALC_GetGST_FilingStatus on the GSTIN status data-access
        /// object, not to the filing status data-access object used earlier.
        /// </summary>
        public DataSet GST_GSTINStatus_DALC_GetGST_FilingStatus(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GST_GSTINStatus_DALC().GST_FilingStatus_DALC_GetGST_FilingStatus(obj_GSTApplicatationClass, ref webexception);
        }
        #endregion
        #endregion
    }
}
