/*
 * Exposes GST data-access operations on a remotable object. Each public method creates a new DALC
 * instance, gets a connection from get_connection_GST() (or from get_connection_ts() for the
 * unit-code and account-package reads), and returns whatever that DALC call returns. Methods that
 * take a byte[] first turn it into a List<EntityPChild> through GSTADOTOEntityUtil and then hand
 * that list to an insert or update. Errors come back through the ref BrasatiaException argument,
 * which is passed to the DALC by reference, so anything it assigns reaches the caller. Because the
 * class derives from MarshalByRefObject, calls made through a proxy run where this object lives,
 * and the methods shown keep no state of their own between calls.
 */
using System;
using System.Data;
using System.Collections.Generic;
using BrasatiaException;
using GSTEntity;

namespace GSTDALC
{
    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {
        /// <summary>
        /// Reads the dashboard premise list on the GST connection. The DataSet, and any error the
        /// DALC assigns to webexception, are returned without change.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetPremiseListForDashboard(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetPremiseListForDashboard(get_connection_GST(), ref webexception);
        }
        /// <summary>
        /// Reads through get_connection_ts() rather than get_connection_GST(), so unit codes come
        /// from a different connection source than the premise data. GET_WBCCODE_DALC serves this
        /// read.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetAllUnitCode(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GET_WBCCODE_DALC().GST_PremiseMaster_DALC_GetAllUnitCode(get_connection_ts(), ref  webexception);
        }
        /// <summary>
        /// Also reads through get_connection_ts(). In this class, only this method and the
        /// unit-code read above use that connection.
        /// </summary>
        public DataSet GST_GetAccountPkg(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_GET_ACCT_PKG_DALC().GST_GetAccountPkg(get_connection_ts(), ref  webexception);
        }
        
        /// <summary>
        /// Every byte[] method follows this pattern. The payload is unpacked into EntityPChild
        /// records as a separate statement first, so if unpacking throws, no connection is
        /// requested and the DALC is never called. The list is not checked here, and an empty list
        /// goes to the insert as it is.
        /// </summary>
        public bool GST_AssesseeLoginData_DALC_InsertGST_AssesseeLoginData(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_AssesseeLoginData_DALC().GST_AssesseeLoginData_DALC_InsertGST_AssesseeLoginData(get_connection_GST(), childEntities, ref webexception);
        }

        /// <summary>
        /// Forwards with no filter, so the DataSet holds whatever the DALC list query returns for
        /// the whole GST connection.
        /// </summary>
        public DataSet GST_AssesseeLoginData_DALC_GetDataGST_AssesseeLoginDataList(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_AssesseeLoginData_DALC().GST_AssesseeLoginData_DALC_GetDataGST_AssesseeLoginDataList(get_connection_GST(), ref webexception);
        }

        /// <summary>
        /// The id is a double, so an integer id from the caller widens implicitly; for example, 17
        /// becomes 17.0 before it reaches the DALC.
        /// </summary>
        public DataSet GST_AssesseeLoginData_DALC_GetDataGST_AssesseeLoginDataById(double prmGST_AssesseeLoginDataId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_AssesseeLoginData_DALC().GST_AssesseeLoginData_DALC_GetDataGST_AssesseeLoginDataById(get_connection_GST(), prmGST_AssesseeLoginDataId, ref webexception);
        }

        /// <summary>
        /// Uses the same unpack-then-insert path as the login-data insert, but the records go to
        /// GST_PrimaryAuthorisedSignatory_DALC.
        /// </summary>
        public bool GST_PrimaryAuthorisedSignatory_DALC_InsertGST_PrimaryAuthorisedSignatory(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_PrimaryAuthorisedSignatory_DALC().GST_PrimaryAuthorisedSignatory_DALC_InsertGST_PrimaryAuthorisedSignatory(get_connection_GST(), childEntities, ref webexception);
        }

        public DataSet GST_PrimaryAuthorisedSignatory_DALC_GetDataGST_PrimaryAuthorisedSignatoryList(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PrimaryAuthorisedSignatory_DALC().GST_PrimaryAuthorisedSignatory_DALC_GetDataGST_PrimaryAuthorisedSignatoryList(get_connection_GST(), ref webexception);
        }

        /// <summary>
        /// Single-row read by a double id, the same widening as the other by-id reads in this
        /// class.
        /// </summary>
        public DataSet GST_PrimaryAuthorisedSignatory_DALC_GetDataGST_PrimaryAuthorisedSignatoryById(double prmGST_PrimaryAuthorisedSignatoryId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PrimaryAuthorisedSignatory_DALC().GST_PrimaryAuthorisedSignatory_DALC_GetDataGST_PrimaryAuthorisedSignatoryById(get_connection_GST(), prmGST_PrimaryAuthorisedSignatoryId, ref webexception);
        }
        /// <summary>
        /// Deletes by the pair of assessee id and premise id rather than by a row id. Both are
        /// doubles and are passed in that order, so swapping the arguments would target a different
        /// pair.
        /// </summary>
        public bool GST_PrimaryAuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PrimaryAuthorisedSignatory_DALC().GST_PrimaryAuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId(get_connection_GST(), Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Takes no BrasatiaException argument, unlike most methods here, so the caller gets only
        /// the bool and no ref error object for this check.
        /// </summary>
        public bool GST_PremiseMaster_DALC_CheckPremiseExist()
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_CheckPremiseExist(get_connection_GST());
        }
        /// <summary>
        /// Same shape as the existence check above: there is no error parameter, and the bool from
        /// GST_PremiseMaster_DALC is returned directly.
        /// </summary>
        public bool GST_PremiseMaster_DALC_CheckPremiseForAuditorVersion()
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_CheckPremiseForAuditorVersion(get_connection_GST());
        }
        
        /// <summary>
        /// Premise insert: the payload is unpacked first, then passed to
        /// GST_PremiseMaster_DALC_Insert on the GST connection, and the bool result is returned
        /// unchanged.
        /// </summary>
        public bool GST_PremiseMaster_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_Insert(get_connection_GST(), childEntities, ref webexception);
        }


        /// <summary>
        /// APIFlag and APIENABLEDATE are strings passed on as received. No parsing or format check
        /// happens here, so their format is whatever GST_PremiseMaster_DALC expects.
        /// </summary>
        public bool GST_PremiseMaster_DALC_UpdateAPIFlag(long BusinessVerticalId, string APIFlag, string APIENABLEDATE, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_UpdateAPIFlag(get_connection_GST(), BusinessVerticalId, APIFlag, APIENABLEDATE, ref webexception);
        }
        public DataSet GST_PremiseMaster_DALC_GetMailPremiseByGSTIN(string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetMailPremiseByGSTIN(get_connection_GST(), GSTIN, ref webexception);
        }
        public DataSet GST_PremiseMaster_DALC_GetMailPremiseList(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetMailPremiseList(get_connection_GST(), ref webexception);
        }
        /// <summary>
        /// Mail settings, Password included, arrive as plain strings and are forwarded by position
        /// in the order GSTNNO, MailID, Password, MailServer, SSL, PORT, ServiceType. Reordering
        /// the parameters here without changing the DALC call would store values in the wrong
        /// fields.
        /// </summary>
        public bool GST_PremiseMaster_DALC_UpdateMailDetails(string GSTNNO, string MailID, string Password, string MailServer, string SSL, string PORT, string ServiceType, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_UpdateMailDetails(get_connection_GST(),GSTNNO, MailID, Password, MailServer, SSL, PORT, ServiceType,  ref webexception);
        }
        /// <summary>
        /// Takes no filter argument. The GSTIN overload below is the one that narrows the clear to
        /// a single GSTIN.
        /// </summary>
        public bool GST_PremiseMaster_DALC_ClearMailDetails(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_ClearMailDetails(get_connection_GST(),  ref webexception);
        }
        public bool GST_PremiseMaster_DALC_ClearMailDetailsByGSTIN(string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_ClearMailDetailsByGSTIN(get_connection_GST(), GSTIN, ref webexception);
        }
        /// <summary>
        /// Parameterless overload. The overload taking a double narrows the list to one assessee; a
        /// call such as GST_PremiseMaster_DALC_GetAllPremiseList(5, ref ex) widens 5 to 5.0 and
        /// binds there.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetAllPremiseList(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetAllPremiseList(get_connection_GST(), ref webexception);
        }

        /// <summary>
        /// userID (long) and userType (int) are forwarded in that order to the view-return premise
        /// query.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetAllPremiseListforViewreturn(long userID, int userType, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetAllPremiseListforViewreturn(get_connection_GST(), userID, userType, ref webexception);
        }
        public DataSet GST_PremiseMaster_DALC_GetAllPremiseList(double AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetAllPremiseList(get_connection_GST(), AssesseeId, ref webexception);
        }

        /// <summary>
        /// The name differs from the method it calls: it reads one premise by primary key through
        /// GST_PremiseMaster_DALC_GetPremiseDataByPK.
        /// </summary>
        public DataSet GetDataGST_ByPremiseMasterId_DALC(double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new  GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetPremiseDataByPK(get_connection_GST(), prmId, ref  webexception);
        }

        /// <summary>
        /// assessessid is an int here, while other methods take assessee ids as double or long. A
        /// caller holding a long must cast it before calling.
        /// </summary>
        public bool PremiseExists(string gstin, int assessessid, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_PremiseExists(get_connection_GST(), gstin, assessessid, ref  webexception);
        }

        /// <summary>
        /// Premises assigned to one user, keyed by a long UserId.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetAssigedPremiseList(long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetAssigedPremiseList(get_connection_GST(), UserId, ref webexception);
        }
        /// <summary>
        /// Reads premise data for one GSTIN string, passed on unchanged.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetPremiseDataByGSTIN(string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetPremiseDataByGSTIN(get_connection_GST(),GSTIN, ref webexception);
        }


        

        /// <summary>
        /// Update counterpart of the premise insert: the same unpack step, then
        /// GST_PremiseMaster_DALC_Update with the resulting list.
        /// </summary>
        public bool GST_PremiseMaster_DALC_Update(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_Update(get_connection_GST(),  childEntities, ref webexception);
        }

        /// <summary>
        /// Assessee and premise ids are longs here, unlike the double ids used by the pending and
        /// invoice reads.
        /// </summary>
        public DataSet GetDataYearly(long Aseesseeid, long premiseid, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_PremiseMaster_DALC_GetDataYearly(get_connection_GST(),Aseesseeid, premiseid, ref webexception);
        }

        /// <summary>
        /// Company insert: the unpacked list goes to GST_CompanyMaster_DALC_Insert on the GST
        /// connection.
        /// </summary>
        public bool GST_CompanyMaster_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_Insert(get_connection_GST(),  childEntities, ref webexception);
        }
        /// <summary>
        /// asseesseeid is forwarded by ref, so any value the DALC writes to it is what the caller
        /// sees after return, alongside the bool.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsPanExistBackup(string PanNo, ref int asseesseeid, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_IsPanExistBackup(get_connection_GST(), PanNo, ref asseesseeid, ref webexception);
        }
        public bool GST_CompanyMaster_DALC_IsPanExist(string PanNo, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_IsPanExist(get_connection_GST(), PanNo, ref webexception);
        }
        /// <summary>
        /// Three overloads exist: one with no id, one with a double assessee id, and one with (long
        /// userID, int userType). A call with one numeric argument binds to the double overload,
        /// and a call with two binds to the long/int one; for example, (3, 1) gives userID 3L and
        /// userType 1. All three return a DataTable rather than a DataSet.
        /// </summary>
        public DataTable GST_CompanyMaster_DALC_GetAssesseeList(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_GetAssesseeList(get_connection_GST(), ref webexception);
        }
        public DataTable GST_CompanyMaster_DALC_GetAssesseeList(double AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_GetAssesseeList(get_connection_GST(), AssesseeId, ref webexception);
        }

        public DataTable GST_CompanyMaster_DALC_GetAssesseeList(long userID, int userType, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_GetAssesseeList(get_connection_GST(), userID, userType, ref webexception);
        }

        /// <summary>
        /// Reads premise data for the pair AsseesseID and PremiseID, passed on in that order.
        /// </summary>
        public DataSet GST_CompanyMaster_DALC_GetPremiseData(double AsseesseID, double PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_GetPremiseData(get_connection_GST(), AsseesseID, PremiseID, ref webexception);
        }

        /// <summary>
        /// Although named for the company master, this check is served by GST_PremiseMaster_DALC.
        /// The arguments go in the order AssesseeId, GSTIN, PremiseId.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsGstinExist(double AssesseeId, string GSTIN, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_CompanyMaster_DALC_IsGstinExist(get_connection_GST(), AssesseeId, GSTIN, PremiseId, ref webexception);
        }

        /// <summary>
        /// The ref order here is webexception first, then res. Both are forwarded by reference, so
        /// the DALC can fill the res string as well as the error.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsAssesseeUsed(long AssesseeId, ref BrasatiaException.BrasatiaException webexception, ref string res)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_IsAssesseeUsed(get_connection_GST(), AssesseeId, ref webexception, ref res);
        }

        /// <summary>
        /// DelFlag is an int forwarded unchanged; this method does not limit which values it takes.
        /// </summary>
        public bool GST_CompanyMaster_DALC_UpdateDelFlag(long AssesseeId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_UpdateDelFlag(get_connection_GST(), AssesseeId, DelFlag, ref webexception);
        }

        /// <summary>
        /// Also served by GST_PremiseMaster_DALC, even though the name refers to the company
        /// master. AssesseeId and StateCode are forwarded in that order.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsGstinBlankMoreThenOneSameState(double AssesseeId, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PremiseMaster_DALC().GST_CompanyMaster_DALC_IsGstinBlankMoreThenOneSameState(get_connection_GST(), AssesseeId, StateCode, ref webexception);
        }

        /// <summary>
        /// Returns the int count straight from GST_CompanyMaster_DALC.
        /// </summary>
        public int GST_CompanyMaster_DALC_GetAllPremiseCount(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_GetAllPremiseCount(get_connection_GST(), ref webexception);
        }
       
        /// <summary>
        /// Challan insert: the payload is unpacked and the list is passed to
        /// GST_ChallanTaxPaid_DALC.
        /// </summary>
        public bool GST_ChallanTaxPaid_DALC_InsertGST_ChallanTaxPaid(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_ChallanTaxPaid_DALC().GST_ChallanTaxPaid_DALC_InsertGST_ChallanTaxPaid(get_connection_GST(), childEntities, ref webexception);
        }

        /// <summary>
        /// The challan id is a string here, while the by-id read below takes a double.
        /// </summary>
        public bool GST_ChallanTaxPaid_DALC_DeleteGST_ChallanTaxPaid(string Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_ChallanTaxPaid_DALC().GST_ChallanTaxPaid_DALC_DeleteGST_ChallanTaxPaid(get_connection_GST(), Id, ref webexception);
        }

        public DataSet GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidList(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_ChallanTaxPaid_DALC().GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidList(get_connection_GST(), ref webexception);
        }

        public DataSet GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidById(double prmGST_ChallanTaxPaidId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_ChallanTaxPaid_DALC().GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidById(get_connection_GST(), prmGST_ChallanTaxPaidId, ref webexception);
        }

        /// <summary>
        /// AssesseeId, PremiseId, fyear and MonthId together form the key shared by the check, get
        /// and delete of pending details. The pending master read below drops MonthId.
        /// </summary>
        public DataSet DALC_ChkPendingDetailsData(double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PendingMaster_DALC().DALC_ChkPendingDetailsData(get_connection_GST(), AssesseeId, PremiseId, fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Pending insert: the unpacked records go to GST_PendingMaster_DALC_InsertPending.
        /// </summary>
        public bool GST_PendingMaster_DALC_InsertPending(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_PendingMaster_DALC().GST_PendingMaster_DALC_InsertPending(get_connection_GST(), childEntities, ref webexception);
        }

        public DataSet DALC_GetPendingMasterData(double AssesseeId, double PremiseId, int fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PendingMaster_DALC().DALC_GetPendingMasterData(get_connection_GST(), AssesseeId, PremiseId, fyear, ref webexception);
        }

        public DataSet DALC_GetPendingDetailsData(double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_PendingMaster_DALC().DALC_GetPendingDetailsData(get_connection_GST(), AssesseeId, PremiseId, fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Returns void, so webexception is the only way anything about this delete gets back to
        /// the caller.
        /// </summary>
        public void DALC_DeleteDetailsData(double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            new GST_PendingMaster_DALC().DALC_DeleteDetailsData(get_connection_GST(), AssesseeId, PremiseId, fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Also void: it deletes by a master id, and only webexception reports back.
        /// </summary>
        public void DALC_DeletePendingMasterData( double MasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            new GST_PendingMaster_DALC().DALC_DeletePendingMasterData(get_connection_GST(), MasterId, ref webexception);
        }
        /// <summary>
        /// Settings insert: the unpacked records go to GST_SettingMaster_DALC on the GST
        /// connection.
        /// </summary>
        public bool GST_SettingMaster_DALC_InsertGST_SettingMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_SettingMaster_DALC().GST_SettingMaster_DALC_InsertGST_SettingMaster(get_connection_GST(), childEntities, ref webexception);
        }

        /// <summary>
        /// Settings for one assessee and premise, both longs.
        /// </summary>
        public DataSet GST_SettingMaster_DALC_GetDataGST_SettingMasterList(long pmb_AssessId, long pmb_PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_SettingMaster_DALC().GST_SettingMaster_DALC_GetDataGST_SettingMasterList(get_connection_GST(), pmb_AssessId, pmb_PremiseId, ref webexception);
        }

        /// <summary>
        /// RetPrd and IsForm2A2B are ints forwarded as they are. The action-type read below takes
        /// the same key without IsForm2A2B.
        /// </summary>
        public DataSet GST_SettingMaster_DALC_GetPurchseActionStatus(long pmb_AssessId, long pmb_PremiseId, int RetPrd, int IsForm2A2B, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_SettingMaster_DALC().GST_SettingMaster_DALC_GetPurchseActionStatus(get_connection_GST(), pmb_AssessId, pmb_PremiseId, RetPrd, IsForm2A2B, ref webexception);
        }

        public DataSet GST_SettingMaster_DALC_GetPurchseActionType(long pmb_AssessId, long pmb_PremiseId, int RetPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_SettingMaster_DALC().GST_SettingMaster_DALC_GetPurchseActionType(get_connection_GST(), pmb_AssessId, pmb_PremiseId, RetPrd, ref webexception);
        }

        /// <summary>
        /// FromDate and ToDate are longs here, while GetLogData takes them as ints. Callers must
        /// pass the type each method declares.
        /// </summary>
        public DataSet SettingMaster_DALC_LoadSettingsLogData(long FromDate, long ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_SettingMaster_DALC().SettingMaster_DALC_LoadSettingsLogData(get_connection_GST(), FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref webexception);
        }

        /// <summary>
        /// The byte[] overload unpacks the payload and then inserts. The overload below takes an
        /// already-built list and skips unpacking. Both reach the same DALC method.
        /// </summary>
        public bool GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST2Purchage_DALC().GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(get_connection_GST(), childEntities, ref webexception);
        }

        /// <summary>
        /// For callers that already hold EntityPChild records. No conversion happens; the list is
        /// forwarded by reference as given.
        /// </summary>
        public bool GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(List<EntityPChild> PurchageRegisterList, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST2Purchage_DALC().GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(get_connection_GST(), PurchageRegisterList, ref webexception);
        }


        /// <summary>
        /// Takes the same parameters as the R2 variant below; the two differ only in which
        /// GST2DumpGetInvoice_DALC method serves the read.
        /// </summary>
        public DataSet GSTR2DumpGetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST2DumpGetInvoice_DALC().GSTR2DumpGetInvoiceList(get_connection_GST(), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet GSTR2DumpGetInvoiceListR2(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST2DumpGetInvoice_DALC().GSTR2DumpGetInvoiceListR2(get_connection_GST(), AssesseeId, PremiseId, Fyear, MonthId, ref  webexception);
        }
        /// <summary>
        /// Credit distribution insert, using the same unpack-then-insert path.
        /// </summary>
        public bool GST_CreditDistributionMaster_DALC_InsertCreditDistributionMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_CreditDistributionMaster_DALC().GST_CreditDistributionMaster_DALC_InsertCreditDistributionMaster(get_connection_GST(), childEntities, ref webexception);
        }
        /// <summary>
        /// CrDistributionMasterId, AssesseeId and PremiseId are forwarded in that order.
        /// </summary>
        public DataSet DALC_GetCreditDistributionData(double CrDistributionMasterId, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CreditDistributionMaster_DALC().DALC_GetCreditDistributionData(get_connection_GST(), CrDistributionMasterId, AssesseeId, PremiseId, ref webexception);
        }

        /// <summary>
        /// Returns the DataSet that the DALC call produces for this child-data delete.
        /// </summary>
        public DataSet GST_CreditDistributionMaster_DALC_DeleteCreditDistributionChildData(double CrDistributionMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CreditDistributionMaster_DALC().GST_CreditDistributionMaster_DALC_DeleteCreditDistributionChildData(get_connection_GST(), CrDistributionMasterId, ref  webexception);
        }

        /// <summary>
        /// The master id is a long here, while the related reads take doubles.
        /// </summary>
        public bool GST_CreditDistributionMaster_DALC_IsISDMasterUsed(long MasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CreditDistributionMaster_DALC().GST_CreditDistributionMaster_DALC_IsISDMasterUsed(get_connection_GST(), MasterId, ref webexception);
        }
        /// <summary>
        /// KMP insert: the unpacked records go to GST_KMP_DALC.
        /// </summary>
        public bool GST_KMP_DALC_InsertGST_KMP(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_KMP_DALC().GST_KMP_DALC_InsertGST_KMP(get_connection_GST(), childEntities, ref webexception);
        }

        public DataSet GST_KMP_DALC_GetDataGST_KMPList(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_KMP_DALC().GST_KMP_DALC_GetDataGST_KMPList(get_connection_GST(), ref webexception);
        }

        /// <summary>
        /// Reads the KMP list narrowed to one assessee; the method above returns it with no filter.
        /// </summary>
        public DataSet GST_KMP_DALC_GetDataGST_KMPListByAssesseeId(double AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_KMP_DALC().GST_KMP_DALC_GetDataGST_KMPListByAssesseeId(get_connection_GST(), AssesseeId, ref webexception);
        }

        public DataSet GST_KMP_DALC_GetDataGST_KMPById(double prmGST_KMPId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_KMP_DALC().GST_KMP_DALC_GetDataGST_KMPById(get_connection_GST(), prmGST_KMPId, ref webexception);
        }

        /// <summary>
        /// Sets a delete flag by id rather than removing rows through this class. DelFlag is
        /// forwarded unchanged.
        /// </summary>
        public bool GST_KMP_DALC_UpdateDelFlag(long KMPId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_KMP_DALC().GST_KMP_DALC_UpdateDelFlag(get_connection_GST(), KMPId, DelFlag, ref webexception);
        }



        /// <summary>
        /// The PAN check is scoped to an assessee, with arguments in the order AssesseeId, PAN.
        /// </summary>
        public bool GST_KMP_DALC_IsPANExist(double AssesseeId, string PAN, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_KMP_DALC().GST_KMP_DALC_IsPANExist(get_connection_GST(), AssesseeId, PAN, ref webexception);
        }
        /// <summary>
        /// Bank registration: the unpacked records go to GST_BankMaster_DALC_BankMasterRegister.
        /// </summary>
        public bool GST_BankMaster_DALC_BankMasterRegister(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_BankMaster_DALC().GST_BankMaster_DALC_BankMasterRegister(get_connection_GST(), childEntities, ref webexception);
        }

        /// <summary>
        /// Bank rows for one assessee and premise pair, both doubles.
        /// </summary>
        public DataSet GST_BankMaster_DALC_GetDataBankMaster(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_BankMaster_DALC().GST_BankMaster_DALC_GetDataBankMaster(get_connection_GST(), Assesseeid, PremiseId, ref webexception);
        }

        public bool GST_BankMaster_DALC_UpdateDelFlag(long BankId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_BankMaster_DALC().GST_BankMaster_DALC_UpdateDelFlag(get_connection_GST(), BankId, DelFlag, ref webexception);
        }

        /// <summary>
        /// User insert: the unpacked records go to GST_UserMaster_DALC_InsertUserMaster.
        /// </summary>
        public bool GST_UserMaster_DALC_InsertUserMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_UserMaster_DALC().GST_UserMaster_DALC_InsertUserMaster(get_connection_GST(), childEntities, ref webexception);
        }
        /// <summary>
        /// Despite the user-master name, this method forwards the unpacked list to
        /// GST_CompanyMaster_DALC_Insert, the same call that the company insert above makes.
        /// </summary>
        public bool GST_UserMaster_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_CompanyMaster_DALC().GST_CompanyMaster_DALC_Insert(get_connection_GST(), childEntities, ref webexception);
        }
        /// <summary>
        /// UserId and DomainName are forwarded along with UserName, in that order.
        /// </summary>
        public bool GST_UserMaster_DALC_IsExistUserName(string UserName, long UserId, string DomainName, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UserMaster_DALC().GST_UserMaster_DALC_IsExistUserName(get_connection_GST(), UserName, UserId, DomainName, ref webexception);
        }

        /// <summary>
        /// Login data for one username, served by GST_UserMaster_DALC_GetLoginMasterData.
        /// </summary>
        public DataSet DALC_GetLoginMasterData(string username, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UserMaster_DALC().GST_UserMaster_DALC_GetLoginMasterData(get_connection_GST(), username, ref  webexception);
        }

       
        /// <summary>
        /// Parameterless overload; the next overload narrows the assigned data to one long UserId.
        /// </summary>
        public DataSet GST_UserMaster_DALC_GetAssignedData(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UserMaster_DALC().GST_UserMaster_DALC_GetAssignedData(get_connection_GST(), ref webexception);
        }

        public DataSet GST_UserMaster_DALC_GetAssignedData(long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UserMaster_DALC().GST_UserMaster_DALC_GetAssignedData(get_connection_GST(), UserId, ref webexception);
        }
        /// <summary>
        /// Id and Action are both strings forwarded unchanged; no check of either happens here.
        /// </summary>
        public bool UpdateDisableEnableUser(string Id,string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UserMaster_DALC().UpdateDisableEnableUser(get_connection_GST(), Id,Action, ref webexception);
        }
        /// <summary>
        /// FromDate and ToDate are ints for this log read.
        /// </summary>
        public DataSet GetLogData(int FromDate, int ToDate, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UserMaster_DALC().GetLogData(get_connection_GST(), FromDate, ToDate, ref webexception);
        }
        public DataSet GetUserData(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_UserMaster_DALC().GetUserData(get_connection_GST(), Id, ref webexception);
        }
        
        /// <summary>
        /// Returns the Decimal version value from GST_LocalUpdate_DALC; no comparison is made here.
        /// </summary>
        public Decimal LocalUpdate_DALC_Get_ServerVersion(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_LocalUpdate_DALC().LocalUpdate_DALC_Get_ServerVersion(get_connection_GST(), ref webexception);
        }
        public Decimal LocalUpdate_DALC_Get_Get_ServerLocalUpdateVersion(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_LocalUpdate_DALC().LocalUpdate_DALC_Get_Get_ServerLocalUpdateVersion(get_connection_GST(), ref webexception);
        }
        /// <summary>
        /// Returns the raw byte array from the DALC unchanged.
        /// </summary>
        public byte[] LocalUpdate_DALC_Get_Get_ConfigXML(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_LocalUpdate_DALC().LocalUpdate_DALC_Get_Get_ConfigXML(get_connection_GST(), ref webexception);
        }
        /// <summary>
        /// FileName is passed on as given, and the file bytes are returned unchanged.
        /// </summary>
        public byte[] LocalUpdate_DALC_Get_Get_ZipFile(string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_LocalUpdate_DALC().LocalUpdate_DALC_Get_Get_ZipFile(get_connection_GST(), FileName, ref webexception);
        }
        public bool LocalUpdate_DALC_CreateTempFolder(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_LocalUpdate_DALC().LocalUpdate_DALC_CreateTempFolder(get_connection_GST(), ref webexception);
        }
        /// <summary>
        /// Upload counterpart of the zip read: binFile and FileName are forwarded in that order.
        /// </summary>
        public bool LocalUpdate_DALC_Set_Get_ZipFile(byte[] binFile, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_LocalUpdate_DALC().LocalUpdate_DALC_Set_Get_ZipFile(get_connection_GST(),binFile, FileName, ref webexception);
        }
        /// <summary>
        /// Forwards to GST_LocalUpdate_DALC and returns its bool. Nothing in this class checks
        /// whether the steps above were called first.
        /// </summary>
        public bool LocalUpdate_DALC_CloseServerandUpdate(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_LocalUpdate_DALC().LocalUpdate_DALC_CloseServerandUpdate(get_connection_GST(), ref webexception);
        }
        public bool LocalUpdate_DALC_CheckLocalUpdateDisabled(ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_LocalUpdate_DALC().LocalUpdate_DALC_CheckLocalUpdateDisabled(get_connection_GST(), ref webexception);
        }
        /// <summary>
        /// The HSN update and insert share the unpack step but call different
        /// GST_1RHSNSummary_OutSup_DALC methods.
        /// </summary>
        public bool GST_1RHSNSummary_OutSup_DALC_UpdateHSNSummary(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_1RHSNSummary_OutSup_DALC().GST_1RHSNSummary_OutSup_DALC_UpdateHSNSummary(get_connection_GST(), childEntities, ref webexception);
        }
        public bool GST_1RHSNSummary_OutSup_DALC_InsertGST_1RHSNSummary_OutSup(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> childEntities = new GSTADOTOEntityUtil().APPLICATION_GSTADOToEntity(bData);
            return new GST_1RHSNSummary_OutSup_DALC().GST_1RHSNSummary_OutSup_DALC_InsertGST_1RHSNSummary_OutSup(get_connection_GST(), childEntities, ref webexception);
        }
        /// <summary>
        /// The argument order is ReturnType, Month, Fyear, AssesseeId, PremiseId, which puts the
        /// assessee and premise last, unlike most reads here.
        /// </summary>
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetDataGST_1RHSNSummary_OutSupList(int pm_ReturnType, int pm_Month, int pm_Fyear, double pm_AssesseeId, double pm_PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_1RHSNSummary_OutSup_DALC().GST_1RHSNSummary_OutSup_DALC_GetDataGST_1RHSNSummary_OutSupList(get_connection_GST(), pm_ReturnType, pm_Month, pm_Fyear, pm_AssesseeId, pm_PremiseId, ref webexception);
        }
        /// <summary>
        /// The id is an int for this by-id read, not a double as in the other by-id reads.
        /// </summary>
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetDataGST_1RHSNSummary_OutSupById(int prmGST_1RHSNSummary_OutSupId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_1RHSNSummary_OutSup_DALC().GST_1RHSNSummary_OutSup_DALC_GetDataGST_1RHSNSummary_OutSupById(get_connection_GST(), prmGST_1RHSNSummary_OutSupId, ref webexception);
        }
        /// <summary>
        /// Deletes one advance-tax row by a long id.
        /// </summary>
        public bool GST_AdvanceTaxR2_DALC_DeleteAdvanceTaxR2ById(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_AdvanceTaxR2_DALC().GST_AdvanceTaxR2_DALC_DeleteAdvanceTaxR2ById(get_connection_GST(), Id, ref webexception);
        }
        /// <summary>
        /// The month read takes MonthId; the year read below drops it and returns data for the
        /// whole Fyear.
        /// </summary>
        public DataSet GST_AdvanceTaxR2_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_AdvanceTaxR2_DALC().GST_AdvanceTaxR2_DALC_GetCurrentMonthData(get_connection_GST(), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public DataSet GST_AdvanceTaxR2_DALC_GetCurrentYearData(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_AdvanceTaxR2_DALC().GST_AdvanceTaxR2_DALC_GetCurrentYearData(get_connection_GST(), AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// IsSavedQtrly takes MonthId as an int, while GetQtrlyData below takes it as a string. The
        /// ref parameter named webex plays the same role as webexception.
        /// </summary>
        public bool GST_1RHSNSummary_OutSup_DALC_IsSavedQtrly(long AssesseeId, long PremiseId, int Fyear, int MonthId, int Rtype, ref BrasatiaException.BrasatiaException webex)
        {
            return new GST_1RHSNSummary_OutSup_DALC().GST_1RHSNSummary_OutSup_DALC_IsSavedQtrly(get_connection_GST(), AssesseeId, PremiseId, Fyear, MonthId, Rtype, ref webex);
        }
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetQtrlyData(long AssesseeId, long PremiseId, int Fyear, string MonthId, int Rtype, ref BrasatiaException.BrasatiaException webex)
        {
            return new GST_1RHSNSummary_OutSup_DALC().GST_1RHSNSummary_OutSup_DALC_GetQtrlyData(get_connection_GST(), AssesseeId, PremiseId, Fyear, MonthId, Rtype, ref webex);
        }
        /// <summary>
        /// Annual HSN read from sales; the next method reads from purchases with the same key.
        /// </summary>
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetHSNFromSalesAnnual(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webex)
        {
            return new GST_1RHSNSummary_OutSup_DALC().GST_1RHSNSummary_OutSup_DALC_GetHSNFromSalesAnnual(get_connection_GST(), AssesseeId, PremiseId, Fyear, ref webex);
        }

        public DataSet GST_1RHSNSummary_OutSup_DALC_GetHSNFromPurchaseAnnual(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webex)
        {
            return new GST_1RHSNSummary_OutSup_DALC().GST_1RHSNSummary_OutSup_DALC_GetHSNFromPurchaseAnnual(get_connection_GST(), AssesseeId, PremiseId, Fyear, ref webex);
        }

        /// <summary>
        /// The only method that changes the DALC result: the invoice list is passed to
        /// Utility.EncodeTo64 and that byte[] is returned. webexception is filled during the inner
        /// call, before encoding runs. FormOpenType comes after the ref parameter, so callers
        /// supply it last.
        /// </summary>
        public byte[] GST_InputDistribution_DALC_GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType)
        {
            return Utility.EncodeTo64(new GST_InputDistribution_DALC().GST_InputDistribution_DALC_GetInvoiceList(get_connection_GST(), AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref webexception, FormOpenType));
        }
    }
}
