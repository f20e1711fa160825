/*
 * Exposes the GST data-access operations to remote callers: as a MarshalByRefObject, the class is
 * reached across remoting boundaries through a proxy. Each method builds a new data-access object
 * for one call, usually from the connection string that obj_GSTApplicatationClass.GetDBConStr()
 * returns, and hands its arguments straight to it. Write operations receive their rows as a byte
 * array, which Utility.fromByteArray turns back into a List<EntityPChild> before forwarding. Reads
 * return either the DataSet unchanged or, in a few methods, that DataSet packed into bytes by
 * Utility.toByteArray. The ref BrasatiaException parameter is passed through untouched, so the
 * data class and the remote caller share that one error object; obj_GSTApplicatationClass is the
 * only state these methods share.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Remoting;
using System.Data;
using GSTEntity;
using BrasatiaException;
using GSTDALC;
using GSTUtility;
using Support;

namespace GSTDALC
{
    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {
        #region  for InputDistribution
        /// <summary>
        /// The caller must send bytes that Utility.fromByteArray can decode as
        /// List&lt;EntityPChild&gt;, so the sender has to serialize with the matching Utility
        /// scheme. A fresh GST_InputDistribution_DALC is created for each call with the current
        /// connection string, so no connection or cached data carries over between calls. The
        /// returned bool is whatever the data class reports.
        /// </summary>
        public bool GST_InputDistribution_DALC_InsertDistribution(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new GST_InputDistribution_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_InputDistribution_DALC_InsertDistribution(lstChild, ref webexception);
        }

        /// <summary>
        /// The DataSet from the data class is packed with Utility.toByteArray, so the remote caller
        /// gets bytes and must unpack them with the matching Utility call. FormOpenType comes after
        /// the ref exception parameter, and callers must keep that position.
        /// </summary>
        public byte[] GST_InputDistribution_DALC_GetDistributionList(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType)
        {
            DataSet ds = new DataSet();
            return Utility.toByteArray(new GST_InputDistribution_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_InputDistribution_DALC_GetDistributionList(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref webexception,FormOpenType));
        }
        /// <summary>
        /// Takes the same parameters and uses the same byte packing as
        /// GST_InputDistribution_DALC_GetDistributionList; only the data-class method differs, so a
        /// change to one parameter list usually means the same change here.
        /// </summary>
        public byte[] GST_InputDistribution_DALC_GetDistributionListPending(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType)
        {
            DataSet ds = new DataSet();
            return Utility.toByteArray(new GST_InputDistribution_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_InputDistribution_DALC_GetDistributionListPending(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref webexception, FormOpenType));
        }
        /// <summary>
        /// Unlike the two list methods above, this returns the DataSet itself rather than bytes,
        /// takes Int64 ids instead of double, and adds DocType as a string.
        /// </summary>
        public DataSet GST_InputDistribution_DALC_GetDrCrList(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, int IsEligible, string DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _DrCrList = new DataSet();
            return new GST_InputDistribution_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_InputDistribution_DALC_GetDrCrList(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, DocType, ref webexception);
        }

        /// <summary>
        /// Returns the summary DataSet packed into bytes, the same way as the distribution lists,
        /// so callers must unpack it before use.
        /// </summary>
        public byte[] GST_InputDistribution_DALC_GetDistributionSummary(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _DrCrList = new DataSet();
            return Utility.toByteArray(new GST_InputDistribution_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_InputDistribution_DALC_GetDistributionSummary(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref webexception));
        }
        /// <summary>
        /// Forwards the same assessee, premise, year, month and eligibility key as the summary, but
        /// returns the DataSet directly.
        /// </summary>
        public DataSet GST_InputDistribution_DALC_GetDataForISDAdjustment(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsPartyLst = new DataSet();
            return new GST_InputDistribution_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_InputDistribution_DALC_GetDataForISDAdjustment(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref webexception);
        }

        /// <summary>
        /// DocType is an int here, whereas GST_InputDistribution_DALC_GetDrCrList takes it as a
        /// string; each is forwarded in the form the caller gives.
        /// </summary>
        public DataSet GST_InputDistribution_DALC_GetInvoiceSummary(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, int IsEligible, int DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsPartyLst = new DataSet();
            return new GST_InputDistribution_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_InputDistribution_DALC_GetInvoiceSummary(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, DocType, ref webexception);
        }
        #endregion for InputDistribution

        #region "ForITSHARR"
        /// <summary>
        /// Reads the party list from GST_ITCShareMaster_DALC for one assessee, premise, year and
        /// month; the ids arrive as double and are forwarded without conversion.
        /// </summary>
        public DataSet GST_ITCShareMaster_DALC_GetITCPartyList(double AssesseeId, double PremiseId, Int32 fyear, Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsPartyLst = new DataSet();
            return new GST_ITCShareMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_ITCShareMaster_DALC_GetITCPartyList(AssesseeId, PremiseId, fyear,MonthId, ref webexception);
        }
        /// <summary>
        /// Decodes the posted rows and saves them through GST_ITCShareMaster_DALC, returning its
        /// success flag.
        /// </summary>
        public bool GST_ITCShareMaster_DALC_InsertITCShareMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new GST_ITCShareMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_ITCShareMaster_DALC_InsertITCShareMaster(lstChild, ref webexception);
        }
        /// <summary>
        /// Unlike most methods here, the data class is built from obj_GSTApplicatationClass itself
        /// rather than from its connection string. The decoded rows go to the ParameterBufferDalc
        /// member of the name shown, and its bool is returned as the result.
        /// </summary>
        public bool GST_BusinessVerticalDetail_DALC_InserBusinessVertical(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new ParameterBufferDalc(obj_GSTApplicatationClass).GST_InputDistribution_DALC_InsertDistribution(lstChild, ref webexception);
        }
        /// <summary>
        /// Reads business vertical details through a ParameterBufferDalc built from the application
        /// object, keyed by assessee, premise and year only, with no month.
        /// </summary>
        public DataSet DALC_GetBusinessVerticalDetailsData(double AssesseeId, double PremiseId, Int32 fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ParameterBufferDalc obj = new ParameterBufferDalc(obj_GSTApplicatationClass);
            return obj.GST_GetBusinessVerticalDetailsData(AssesseeId, PremiseId, fyear, ref webexception);
        }


        #endregion "ForITSHARR"

        #region Returns

        /// <summary>
        /// Forwards the return type and action enumerations from GSTUtility unchanged and returns
        /// the data class's answer on whether that return is filed for the given period.
        /// </summary>
        public bool GST_Returns_DALC_CheckIfReturnFiled(long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType objReturnType, GSTUtility.ReturnAction objReturnAction, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_CheckIfReturnFiled(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, objReturnAction, ref webexception);
        }
        /// <summary>
        /// Uses the same key and the same return type and action as
        /// GST_Returns_DALC_CheckIfReturnFiled, but returns the details as a DataSet.
        /// </summary>
        public DataSet GST_Returns_DALC_GetReturnDetails(long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType objReturnType, GSTUtility.ReturnAction objReturnAction, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_GetReturnDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, objReturnAction, ref webexception);
        }

        /// <summary>
        /// Summary for a single month; the quarterly variant below takes a month range instead.
        /// </summary>
        public DataSet GST_Returns_DALC_GetGSTR1Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_GetGSTR1Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Forwards a start and an end month, for example 4 and 6 for a three-month span. This
        /// layer does not check that Str_MonthId is at or before End_MonthId.
        /// </summary>
        public DataSet GST_Returns_DALC_GetGSTR1SummaryQtrly(long AssesseeId, long PremiseId, int Fyear, int Str_MonthId, int End_MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_GetGSTR1SummaryQtrly(AssesseeId, PremiseId, Fyear, Str_MonthId, End_MonthId, ref webexception);
        }
        /// <summary>
        /// Same key and per-call GST_Returns_DALC construction as the GSTR1 summary, routed to the
        /// GSTR2 query.
        /// </summary>
        public DataSet GST_Returns_DALC_GetGSTR2Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_GetGSTR2Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Same pattern again, routed to the GSTR3 summary query.
        /// </summary>
        public DataSet GST_Returns_DALC_GetGSTR3Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_GetGSTR3Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Same pattern again, routed to the GSTR4 summary query.
        /// </summary>
        public DataSet GST_Returns_DALC_GetGSTR4Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_GetGSTR4Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Returns the data class's bool for the given return type and period; the ref exception
        /// carries any error back to the caller.
        /// </summary>
        public bool GST_Returns_DALC_CheckInvalidData(long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_CheckInvalidData(AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, ref webexception);
        }

        /// <summary>
        /// MonthId is a string here rather than an int, and ds is passed by ref, so the data class
        /// can hand a different DataSet back to the caller along with the bool.
        /// </summary>
        public bool GST_Returns_DALC_CheckInvalidDataNew(long AssesseeId, long PremiseId, int Fyear, string MonthId, GSTUtility.ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception,ref DataSet ds)
        {
            return new GST_Returns_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_Returns_DALC_CheckInvalidDataNew(AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, ref webexception,ref ds);
        }
        #endregion

        #region "ForComputationList" "DealerWise"
        /// <summary>
        /// Decodes the posted rows and registers them through GST_ComputationListData_DALC.
        /// </summary>
        public bool GST_ComputationListData_DALC_ComputationListDataRegister(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new GST_ComputationListData_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_ComputationListData_DALC_ComputationListDataRegister(lstChild, ref webexception);
        }
        /// <summary>
        /// Adds a GSTUtility.DealerType to the usual assessee, premise, year and month key and
        /// forwards all of them to the data class.
        /// </summary>
        public DataSet DALC_GetComputationListData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, int MonthId, GSTUtility.DealerType _DealerType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsCompList = new DataSet();
            return new GST_ComputationListData_DALC(obj_GSTApplicatationClass.GetDBConStr()).DALC_GetComputationListData(AssesseeId, PremiseId,Fyear, MonthId, _DealerType, ref webexception);
        }

        #endregion "ForComputationList" "DealerWise"

        #region API Authentication
        /// <summary>
        /// Decodes the posted rows and saves them as API authentication entries through
        /// GST_API_Authentication_DALC.
        /// </summary>
        public bool GST_API_Authentication_DALC_API_AuthenticationRegister(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new GST_API_Authentication_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_API_Authentication_DALC_API_AuthenticationRegister(lstChild, ref webexception);
        }
        /// <summary>
        /// Looks up authentication data by the two ids plus the GSTIN and UserID strings, which are
        /// forwarded unchanged.
        /// </summary>
        public DataSet DALC_GetData_API_Authentication(long AssesseeID, long PremiseID, string GSTIN, string UserID, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsCompList = new DataSet();
            return new GST_API_Authentication_DALC(obj_GSTApplicatationClass.GetDBConStr()).DALC_GetData_API_Authentication(AssesseeID, PremiseID, GSTIN, UserID, ref webexception);
        }
        #endregion API Authentication

        #region "InwsupfromISD
        /// <summary>
        /// Decodes the posted rows and inserts them through InwsupfromISD_DALC.
        /// </summary>
        public bool InwsupfromISD_DALC_InsertInwsupfromISD(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).InwsupfromISD_DALC_InsertInwsupfromISD(lstChild, ref webexception);
        }
        /// <summary>
        /// This signature takes Monthid before Fyear, the reverse of most methods in this class,
        /// and forwards them in that same order.
        /// </summary>
        public DataSet InwsupfromISD_DALC_GetDataPartylist(double Assesseeid, double PremiseId, int Monthid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInwsupfromISD = new DataSet();
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).InwsupfromISD_DALC_GetDataPartylist(Assesseeid, PremiseId, Monthid, Fyear, ref webexception);
        }
        /// <summary>
        /// Fetches a single party by an int id, with no assessee or premise scope at this layer.
        /// </summary>
        public DataSet InwsupfromISD_DALC_GetDataParty_ById(int prmPartyId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInwsupfromISD = new DataSet();
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).InwsupfromISD_DALC_GetDataParty_ById(prmPartyId, ref webexception);
        }
        /// <summary>
        /// Forwards only the assessee and premise ids; any narrower scope for the delete has to
        /// come from the data class.
        /// </summary>
        public Boolean InwsupfromISD_DALC_DeleteInwsupfromISD(Double Assesseeid, Double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).InwsupfromISD_DALC_DeleteInwsupfromISD(Assesseeid, PremiseId, ref webexception);
        }

        
        #endregion InwsupfromISD
        #region" GSTR3B Auto and Amendment
        /// <summary>
        /// Handled by InwsupfromISD_DALC rather than GSTR3B_DALC. ProcName and Premisestatecode are
        /// passed through as given, and this layer does not check them.
        /// </summary>
        public DataSet GSTR3BAmmendment_remote(Int32 Fyear, Int32 Month, String ProcName, Double GSTAsseessId, Double GSTPremiseId, string Premisestatecode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).GSTR3BAmmendment_remote(Fyear, Month, ProcName, GSTAsseessId, GSTPremiseId, Premisestatecode, ref webexception);
        }
        #endregion

        #region "For getting perticular data "
        /// <summary>
        /// Passes returnPeriod and Type strings alongside the numeric year and month; this layer
        /// does not reconcile the two forms of the period.
        /// </summary>
        public DataSet Get3bjsondata(Double AssesseeId, Double PremiseId, int Fyear, int MonthId, String returnPeriod, string Type, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInwsupfromISD = new DataSet();
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).Get3bjsondata(AssesseeId, PremiseId, Fyear, MonthId, returnPeriod, Type, ref webexception);
        }
        /// <summary>
        /// Same per-call InwsupfromISD_DALC pattern, keyed by Int64 ids, year and month.
        /// </summary>
        public DataSet Get3bVs1(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInwsupfromISD = new DataSet();
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).Get3bVs1(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Forwards the same key as Get3bVs1 to the yearly query of the data class.
        /// </summary>
        public DataSet GetYearlyJson(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInwsupfromISD = new DataSet();
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).GetYearlyJson(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Same key as GetYearlyJson, routed to the refund variant.
        /// </summary>
        public DataSet GetYearlyJsonRefund(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInwsupfromISD = new DataSet();
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).GetYearlyJsonRefund(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// MonthId is taken as a string here, unlike the int months in the neighbouring methods,
        /// and is forwarded as is.
        /// </summary>
        public DataSet CHECKDATACDNB2B(Int64 AssesseeId, Int64 PremiseId, int Fyear, String MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInwsupfromISD = new DataSet();
            return new InwsupfromISD_DALC(obj_GSTApplicatationClass.GetDBConStr()).CHECKDATACDNB2B(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Served by PurchaseRegister_DALC rather than InwsupfromISD_DALC, with double ids and
        /// Int32 year and month.
        /// </summary>
        public DataSet PurchageRegisterMaster_DALC_GetInvoicelistConsRatewise(Double AssesseeId, Double PremiseId, Int32 Fyear, Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new PurchaseRegister_DALC(obj_GSTApplicatationClass.GetDBConStr()).PurchageRegisterMaster_DALC_GetInvoicelistConsRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion "For getting perticular data "

        #region "AuthRepresentative"
        /// <summary>
        /// Decodes the posted rows and inserts them through GST_AuthRepresentative_DALC.
        /// </summary>
        public bool GST_AuthRepresentative_DALC_InsertGST_AuthRepresentative(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new GST_AuthRepresentative_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_AuthRepresentative_DALC_InsertGST_AuthRepresentative(lstChild, ref webexception);
        }
        /// <summary>
        /// Lists entries for one assessee and premise; there is no period in the key.
        /// </summary>
        public DataSet GST_AuthRepresentative_DALC_GetDataGST_AuthRepresentativeList(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsGST_AuthRepresentative = new DataSet();
            return new GST_AuthRepresentative_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_AuthRepresentative_DALC_GetDataGST_AuthRepresentativeList(Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Reads one entry by its id alone, passed as a double.
        /// </summary>
        public DataSet GST_AuthRepresentative_DALC_GetDataGST_AuthRepresentativeById(double prmGST_AuthRepresentativeId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsGST_AuthRepresentative = new DataSet();
            return new GST_AuthRepresentative_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_AuthRepresentative_DALC_GetDataGST_AuthRepresentativeById(prmGST_AuthRepresentativeId, ref webexception);
        }
        #endregion

        #region "bussinessdetail"
        /// <summary>
        /// Decodes the posted rows and passes them to the data class's
        /// Gst_bussinessdetail_DALC_InsertHSNdatalist, whose name differs from this method's.
        /// </summary>
        public bool GST_bussinessdetail_DALC_InsertHSNdatalist(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new Gst_bussinessdetail_DALC(obj_GSTApplicatationClass.GetDBConStr()).Gst_bussinessdetail_DALC_InsertHSNdatalist(lstChild, ref webexception);
        }
        /// <summary>
        /// Lists business details for one assessee and premise.
        /// </summary>
        public DataSet Gst_bussinessdetail_GetDatabussinessdetaillist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsGst_bussinessdetail = new DataSet();
            return new Gst_bussinessdetail_DALC(obj_GSTApplicatationClass.GetDBConStr()).Gst_bussinessdetail_GetDatabussinessdetaillist(Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Delete keyed only by assessee and premise; what rows go is up to
        /// Gst_bussinessdetail_DALC.
        /// </summary>
        public Boolean BusinessDetails_DALC_DeleteBusinessDetails(Double Assesseeid, Double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new Gst_bussinessdetail_DALC(obj_GSTApplicatationClass.GetDBConStr()).BusinessDetails_DALC_DeleteBusinessDetails(Assesseeid, PremiseId, ref webexception);
        }
        #endregion "bussinessdetail"


        #region "Challan"
        /// <summary>
        /// Decodes the posted rows and inserts them through Challan_DALC; update and delete below
        /// take the same encoded list.
        /// </summary>
        public bool Challan_DALC_InsertChallanMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new Challan_DALC(obj_GSTApplicatationClass.GetDBConStr()).Challan_DALC_InsertChallanMaster(lstChild, ref webexception);
        }

        /// <summary>
        /// Update also takes its rows as an encoded List&lt;EntityPChild&gt; rather than as
        /// separate arguments.
        /// </summary>
        public bool Challan_DALC_UpdateChallan(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new Challan_DALC(obj_GSTApplicatationClass.GetDBConStr()).Challan_DALC_UpdateChallan(lstChild, ref webexception);
        }

        /// <summary>
        /// Lists challans for a single month.
        /// </summary>
        public DataSet GSTR2GetChallanList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new Challan_DALC(obj_GSTApplicatationClass.GetDBConStr()).GSTR2GetChallanList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Takes only the year, with no month, and returns what the data class treats as the last
        /// challan.
        /// </summary>
        public DataSet GetLastChallanDetail(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return new Challan_DALC(obj_GSTApplicatationClass.GetDBConStr()).GetLastChallanDetail(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// Same key as GetLastChallanDetail, year without month, routed to the second list query.
        /// </summary>
        public DataSet GSTR2GetChallanList1(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return new Challan_DALC(obj_GSTApplicatationClass.GetDBConStr()).GSTR2GetChallanList1(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// Delete takes an encoded row list like insert and update, so the caller sends the rows to
        /// delete rather than an id.
        /// </summary>
        public bool Challan_DALC_DeletChallan(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new Challan_DALC(obj_GSTApplicatationClass.GetDBConStr()).Challan_DALC_DeletChallan(lstChild, ref webexception);
        }

        /// <summary>
        /// Reads a single challan by its long id.
        /// </summary>
        public DataSet DALC_GetChallanData(long ChallanId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsMailAccoutMaster = new DataSet();
            return new Challan_DALC(obj_GSTApplicatationClass.GetDBConStr()).DALC_GetChallanData(ChallanId, ref webexception);
        }
        #endregion "Challan"

        #region "GstRegistration"
        /// <summary>
        /// Decodes the posted rows and inserts them through GstRegistration_DALC.
        /// </summary>
        public bool GstRegistration_InsertGST_GstRegistration(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new GstRegistration_DALC(obj_GSTApplicatationClass.GetDBConStr()).GstRegistration_DALC_InsertGST_GstRegistration(lstChild, ref webexception);
        }

        /// <summary>
        /// Lists registrations for one assessee and premise, with no period.
        /// </summary>
        public DataSet GstRegistration_GetDataRegistrationlist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsGST_Registration = new DataSet();
            return new GstRegistration_DALC(obj_GSTApplicatationClass.GetDBConStr()).GstRegistration_DALC_GetDataRegistrationlist(Assesseeid, PremiseId, ref webexception);
        }
        #endregion "GstRegistration"

        #region "Document"
        /// <summary>
        /// Decodes the posted rows and inserts them through Document_DALC.
        /// </summary>
        public bool Document_DALC_InsertDocument(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new Document_DALC(obj_GSTApplicatationClass.GetDBConStr()).Document_DALC_InsertDocument(lstChild, ref webexception);
        }
        /// <summary>
        /// Lists documents for one assessee and premise; the method name is forwarded with its
        /// spelling as it stands.
        /// </summary>
        public DataSet Dodument_GetDataDocumentlist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsGST_Document = new DataSet();
            return new Document_DALC(obj_GSTApplicatationClass.GetDBConStr()).Dodument_GetDataDocumentlist(Assesseeid, PremiseId, ref webexception);
        }
        /// <summary>
        /// Reads one document by its double id.
        /// </summary>
        public DataSet Dodument_GetDataDocumentById(double DocId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsGST_Document = new DataSet();
            return new Document_DALC(obj_GSTApplicatationClass.GetDBConStr()).Dodument_GetDataDocumentById(DocId, ref webexception);
        }
        /// <summary>
        /// Deletes one document by id alone, with no assessee or premise check at this layer.
        /// </summary>
        public Boolean Document_DeleteDocumentById(Double DocId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new Document_DALC(obj_GSTApplicatationClass.GetDBConStr()).Document_DeleteDocumentById(DocId, ref webexception);
        }
        #endregion "Document"

        #region "STcustomer_masterReg" 
        /// <summary>
        /// Decodes the posted rows and inserts them through GST_smaster_DALC.
        /// </summary>
        public bool GST_smaster_DALC_Insertsmaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new GST_smaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_smaster_DALC_Insertsmaster(lstChild, ref webexception);
        }

        /// <summary>
        /// Looks up by the two string values CDKey_val and RegID_val instead of numeric ids; both
        /// are forwarded unchanged.
        /// </summary>
        public DataSet GST_smaster_DALC_GetDatasmaster(String CDKey_val, String RegID_val, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsSTcustomer = new DataSet();
            return new GST_smaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_smaster_DALC_GetDatasmaster(CDKey_val, RegID_val, ref webexception);
        }
        #endregion "STcustomer_masterReg" 

        #region " ADJUSTMENT OF INPUT "

        /// <summary>
        /// Reads adjustment data for one assessee, premise, year and month through
        /// GST_AdjustmentOfITC_DALC.
        /// </summary>
        public DataSet DALC_GetAdjustmentOfITCData(long AssesseeId, long PremiseID, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _ds_AdjmtofITC = new DataSet();
            return new GST_AdjustmentOfITC_DALC(obj_GSTApplicatationClass.GetDBConStr()).DALC_GetAdjustmentOfITCData(AssesseeId, PremiseID, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Decodes the posted rows and registers them through the same data class used for the read
        /// above.
        /// </summary>
        public bool GST_AdjustmentOfITC_DALC_AdjustmentOfITCRegister(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.fromByteArray<List<EntityPChild>>(bData);
            return new GST_AdjustmentOfITC_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_AdjustmentOfITC_DALC_AdjustmentOfITCRegister(lstChild, ref webexception);
        }
        #endregion" ADJUSTMENT OF INPUT  "

        #region "PartyMasterValidator"

        #region DALC_loadandcheck_registration_GetDataSet
        /// <summary>
        /// ProcName is forwarded as given together with the two ids, so the caller picks what the
        /// data class runs; this layer does not check the name.
        /// </summary>
        public DataSet DALC_loadandcheck_registration_GetDataSet(String ProcName, Int64 AssesseeId, Int64 PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds_loadandcheck = new DataSet();
            return new loadandcheck_registration_DALC(obj_GSTApplicatationClass.GetDBConStr()).DALC_loadandcheck_registration_GetDataSet(ProcName, AssesseeId, PremiseID, ref webexception);
        }
        #endregion"DALC_loadandcheck_registration_GetDataSet"

        #region " loadandcheck_registration get data "
        /// <summary>
        /// Same data class and ids as the method above, but without a caller-chosen ProcName.
        /// </summary>
        public DataSet DALC_loadandcheck_registration_GetData(Int64 AssesseeId, Int64 PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _ds_PartyMstr = new DataSet();
            return new loadandcheck_registration_DALC(obj_GSTApplicatationClass.GetDBConStr()).DALC_loadandcheck_registration_GetData(AssesseeId, PremiseID, ref webexception);
        }
        #endregion" loadandcheck_registration get data "
        #endregion"PartyMasterValidator"


        #region "ApiLoginMaster"
        /// <summary>
        /// Same decode-and-forward pattern as the other inserts; the parameters are named bdata and
        /// webex here.
        /// </summary>
        public bool ApiLoginMaster_DALC_InsertApiLoginMaster(byte[] bdata, ref BrasatiaException.BrasatiaException webex)
        {
            List<EntityPChild> lstchild = Utility.fromByteArray<List<EntityPChild>>(bdata);
            return new ApiLoginMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).ApiLoginMaster_DALC_InsertApiLoginMaster(lstchild, ref webex);
        }        
        /// <summary>
        /// Takes no key at all and returns the full list the data class gives back.
        /// </summary>
        public DataSet DALC_GetApiLoginMasterlist(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsStatelist = new DataSet();
            return new ApiLoginMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).DALC_GetApiLoginMasterlist(ref webexception);
        }
        #region 09062017 for checking usename already exist    
        /// <summary>
        /// Returns the data class's bool for whether UserName already exists, letting a caller
        /// check it before an insert.
        /// </summary>
        public Boolean GST_DALC_ApiLoginMaster_IsExistUserName(String UserName, ref BrasatiaException.BrasatiaException webexception)
        {
            return new ApiLoginMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_DALC_ApiLoginMaster_IsExistUserName(UserName, ref webexception);
        }
        #endregion 09062017 for checking usename already exist

        #region GST_DALC_ApiLoginMaster_Update_user_pwd_Data
        /// <summary>
        /// Forwards the new user name and password with the ROWID that picks the row to change.
        /// </summary>
        public Boolean GST_DALC_ApiLoginMaster_Update_user_pwd_Data(string username, string pwd, Int64 ROWID, ref BrasatiaException.BrasatiaException webexception)
        {
            return new ApiLoginMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_DALC_ApiLoginMaster_Update_user_pwd_Data(username, pwd, ROWID, ref webexception);
        }
        #endregion GST_DALC_ApiLoginMaster_Update_user_pwd_Data
        
       #region GST_DALC_ApiLoginMaster_Update_mobnoData
        /// <summary>
        /// Changes only the mobile number of the row picked by ROWID.
        /// </summary>
        public Boolean GST_DALC_ApiLoginMaster_Update_mobnoData(string mobno, Int64 ROWID, ref BrasatiaException.BrasatiaException webexception)
        {
            return new ApiLoginMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_DALC_ApiLoginMaster_Update_mobnoData(mobno, ROWID, ref webexception);
        }
        #endregion GST_DALC_ApiLoginMaster_Update_mobnoData

        #region GST_DALC_ApiLoginMaster_Update_EmailidData
        /// <summary>
        /// Changes only the email id of the row picked by ROWID.
        /// </summary>
        public Boolean GST_DALC_ApiLoginMaster_Update_EmailidData(string EmailID, Int64 ROWID, ref BrasatiaException.BrasatiaException webexception)
        {
            return new ApiLoginMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_DALC_ApiLoginMaster_Update_EmailidData(EmailID, ROWID, ref webexception);
        }
        #endregion GST_DALC_ApiLoginMaster_Update_EmailidData

        #region GST_DALC_ApiLoginMaster_update_cdkey_Data
        /// <summary>
        /// Changes only the cdkey of the row picked by ROWID.
        /// </summary>
        public Boolean GST_DALC_ApiLoginMaster_update_cdkey_Data(string cdkey, Int64 ROWID, ref BrasatiaException.BrasatiaException webexception)
        {
            return new ApiLoginMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_DALC_ApiLoginMaster_update_cdkey_Data(cdkey, ROWID, ref webexception);
        }
        #endregion GST_DALC_ApiLoginMaster_update_cdkey_Data

        /// <summary>
        /// Reads one entry by Id within the given assessee and premise.
        /// </summary>
        public DataSet DALC_GetEWAYApiLoginMasterById(Int64 AssesseeId,Int64 PremiseId, Int64 Id, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsStatelist = new DataSet();
            return new ApiLoginMaster_DALC(obj_GSTApplicatationClass.GetDBConStr()).DALC_GetEWAYApiLoginMasterById(AssesseeId, PremiseId, Id, ref webexception);
        }
        #endregion "ApiLoginMaster"

        #region "GSTR3B"
        /// <summary>
        /// StateCode comes before the two ids in this signature, unlike GSTR3BAmmendment_remote,
        /// where the state code comes last; ProcName is forwarded as given.
        /// </summary>
        public DataSet GST_3BAllData(Int32 Fyear, Int32 Month, String ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return new GSTR3B_DALC(obj_GSTApplicatationClass.GetDBConStr()).GST_3BAllData(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId,  ref webexception);
        }
        #region "GSTR3B Details"
        /// <summary>
        /// Takes 25 Decimal amounts in five groups, a to e, of five each, then five string flags
        /// and five Decimal flags, and forwards them strictly by position. Because most neighbours
        /// share a type, swapping two of them in either signature still compiles but stores values
        /// in the wrong columns. ad_centax sits in group d's third slot and goes to the data class
        /// in that slot.
        /// </summary>
        public bool Insertgst_3boutsuptoreverse(Int32 Fyear, Int32 Month, String ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,Decimal a_totaltaxval, Decimal a_inttax, Decimal a_centax, Decimal a_statetax, Decimal a_cess, Decimal b_totaltaxval, Decimal b_inttax, Decimal b_centax, Decimal b_statetax, Decimal b_cess, Decimal c_totaltaxval, Decimal c_inttax, Decimal c_centax, Decimal c_statetax, Decimal c_cess, Decimal d_totaltaxval, Decimal d_inttax, Decimal ad_centax, Decimal d_statetax, Decimal d_cess, Decimal e_totaltaxval, Decimal e_inttax, Decimal e_centax, Decimal e_statetax, Decimal e_cess,String FlagC1,String FlagC2,String FlagC3,String FlagC4, String FlagC5,Decimal FlagN1,Decimal FlagN2,Decimal FlagN3,Decimal FlagN4,Decimal FlagN5)
        {
            return new GSTR3B_DALC(obj_GSTApplicatationClass.GetDBConStr()).Insertgst_3boutsuptoreverse(Fyear, Month, ProcName,StateCode, GSTAsseessId, GSTPremiseId, ref webexception, a_totaltaxval, a_inttax, a_centax, a_statetax, a_cess, b_totaltaxval, b_inttax, b_centax, b_statetax, b_cess, c_totaltaxval, c_inttax, c_centax, c_statetax, c_cess, d_totaltaxval, d_inttax, ad_centax, d_statetax, d_cess, e_totaltaxval, e_inttax, e_centax, e_statetax, e_cess, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
        }

        /// <summary>
        /// The three interstate insert methods share this exact signature: pos, totaltaxval and
        /// inttax followed by the same ten flags. Only the GSTR3B_DALC method called differs.
        /// </summary>
        public bool Insertgst_3bdetailsofinterstatesupofunper(Int32 Fyear, Int32 Month, string ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, decimal pos, decimal totaltaxval, decimal inttax, String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5, Decimal FlagN1, Decimal FlagN2, Decimal FlagN3, Decimal FlagN4, Decimal FlagN5)
        {
            return new GSTR3B_DALC(obj_GSTApplicatationClass.GetDBConStr()).Insertgst_3bdetailsofinterstatesupofunper(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception,pos,totaltaxval,inttax, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
        }

        /// <summary>
        /// Same parameters and forwarding as Insertgst_3bdetailsofinterstatesupofunper, routed to
        /// the compo insert.
        /// </summary>
        public bool Insertgst_3bdetailsofinterstatesupofcompo(Int32 Fyear, Int32 Month, string ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, decimal pos, decimal totaltaxval, decimal inttax, String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5, Decimal FlagN1, Decimal FlagN2, Decimal FlagN3, Decimal FlagN4, Decimal FlagN5)
        {
            return new GSTR3B_DALC(obj_GSTApplicatationClass.GetDBConStr()).Insertgst_3bdetailsofinterstatesupofcompo(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception, pos, totaltaxval, inttax, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
        }

        /// <summary>
        /// Same parameters and forwarding again, routed to the uinholder insert.
        /// </summary>
        public bool Insertgst_3bdetailsofinterstatesupofuinholder(Int32 Fyear, Int32 Month, string ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, decimal pos, decimal totaltaxval, decimal inttax, String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5, Decimal FlagN1, Decimal FlagN2, Decimal FlagN3, Decimal FlagN4, Decimal FlagN5)
        {
            return new GSTR3B_DALC(obj_GSTApplicatationClass.GetDBConStr()).Insertgst_3bdetailsofinterstatesupofuinholder(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception, pos, totaltaxval, inttax, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
        }

        /// <summary>
        /// All three delete methods call the one deletegst_3bdetailsofinterstatesupPB and differ
        /// only in the Constants value passed last, which selects what is removed. Unlike the
        /// inserts, they take no ProcName.
        /// </summary>
        public bool deletegst_3bdetailsofinterstatesupofunper(Int32 Fyear, Int32 Month, string StateCode, Double GSTAsseessId, Double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GSTR3B_DALC(obj_GSTApplicatationClass.GetDBConStr()).deletegst_3bdetailsofinterstatesupPB(Fyear, Month, StateCode, GSTAsseessId, GSTPremiseId, ref webexception,Constants.GST_3BPBOFUnRegDL);
        }

        /// <summary>
        /// Same delete call as above with Constants.GST_3BPBOFCompDL as the selector.
        /// </summary>
        public bool deletegst_3bdetailsofinterstatesupofcompo(Int32 Fyear, Int32 Month, string StateCode, Double GSTAsseessId, Double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GSTR3B_DALC(obj_GSTApplicatationClass.GetDBConStr()).deletegst_3bdetailsofinterstatesupPB(Fyear, Month, StateCode, GSTAsseessId, GSTPremiseId, ref webexception, Constants.GST_3BPBOFCompDL);
        }

        /// <summary>
        /// Same delete call as above with Constants.GST_3BPBOFUinRegDL as the selector.
        /// </summary>
        public bool deletegst_3bdetailsofinterstatesupofuinholder(Int32 Fyear, Int32 Month, string StateCode, Double GSTAsseessId, Double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GSTR3B_DALC(obj_GSTApplicatationClass.GetDBConStr()).deletegst_3bdetailsofinterstatesupPB(Fyear, Month, StateCode, GSTAsseessId, GSTPremiseId, ref webexception, Constants.GST_3BPBOFUinRegDL);
        }
        #endregion


        #endregion

    }
}
