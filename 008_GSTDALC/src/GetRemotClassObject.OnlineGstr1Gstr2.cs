using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using Support;

namespace GSTDALC
{
    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {
        #region [ ONLINE ]

        #region [ GSTR-1 ]

        /// <summary>
        /// Parameters : Assessee Id, premises id,Fyear and month
        /// Use Of Method to get invoice on basis of assessee id, premises and fyear and monthid
        /// </summary>
        public DataSet GetRemoteGetInvoiceB2BZeroRated(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return SaleRegisterMaster_DALC.GetInvoiceB2BZeroRated(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Parameters : Assessee Id, premises id,Fyear and month
        /// Use Of Method to get invoice list on basis of assessee id, premises and fyear and monthid
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GSTR1GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return SaleRegisterMaster_DALC.GSTR1GetInvoiceList(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public DataSet SaleRegisterMaster_DALC_GSTR1GetInvoiceListConsNew(double AsseseeId, double Premiseid, int Fyear, int Monthid, string Procname, int Action, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = GSTUtility.GSTR1_NEW.GST_SaleRegister_Rep_DALC.GetInvoiceList(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AsseseeId, Premiseid, Fyear, Monthid, Procname, Action, ref webexception);
            return ds;
        }

        public DataSet SaleRegisterMaster_DALC_GSTR1GetInvoiceListCons(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int _IsParty = 0)
        {

            DataSet ds = SaleRegisterMaster_DALC.GSTR1GetInvoiceListCons(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception, _IsParty);
            return ds;

        }

        public DataSet SaleRegisterMaster_DALC_GetModifiedInvoiceById(long InvoiceID, string Type, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = SaleRegisterMaster_DALC.GetModifiedInvoiceById(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), InvoiceID, Type, ref webexception);
            return ds;

        }

        public DataSet GetB2CSDataDALC(long AssesseeId, long PremiseId, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = GST_SaleRegisterMaster_DALC.GetB2CSData(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, monthid, ref webexception);
            return ds;
        }


        public DataSet GetB2CSItemWiseDataDALC(long AssesseeId, long PremiseId, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = GSTReport_B2CSItemWiseDataDALC.GetB2CSItemWiseData(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, monthid, ref webexception);
            return ds;
        }

        public bool SaleRegisterMaster_DALC_DeleteSaleByInvoiceId(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool bRes = SaleRegisterMaster_DALC.DeleteSaleByInvoiceId(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), InvoiceId, ref webexception);
            return bRes;
        }

        /// <summary>
        /// Parameters : Byte Array
        /// Use Of Method to update invoice list coming from Mobile
        /// </summary>
        public bool SaleRegisterMaster_DALC_UpdateSaleRegisterMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> SaleRegisterList = EntityListDeserializer.GetObjectValue(bData);
            bool bRes = EntityUpdater.UpdateSaleRegisterMaster(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), SaleRegisterList, ref webexception);
            return bRes;
        }

        public bool SaleRegisterMaster_DALC_UpdateSaleRegisterMaster1(List<GSTEntity.EntityPChild> SaleRegisterList, ref BrasatiaException.BrasatiaException webexception)
        {
            bool bRes = EntityUpdater.UpdateSaleRegisterMaster(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), SaleRegisterList, ref webexception);
            return bRes;
        }

        /// <summary>
        /// Parameters : Assessee Id and Premise Id
        /// Use Of Method to get date on basis of assessee, premises and fyear and monthid
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetInvoicelistForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetInvoicelistForCompare(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

            return ds;
        }

        public DataSet SaleRegisterMaster_DALC_GetInvoicelistYearly(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetInvoicelistYearly(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);

            return ds;
        }

        /// <summary>
        /// Parameters : Assessee Id,Premise Id,Fyear and MonthId
        /// Returns : Invoicelist
        /// Use Of Method to get  Invoicelist on monthly basis
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetInvoicelistmonthly(double AssesseeId, double PremiseId, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetInvoicelistmonthly(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, monthid, ref webexception);

            return ds;
        }

        //TO GET HSN WISE DATA ON BASIS OF MONTH AND QUARTER
        public DataSet SaleRegisterMaster_DALC_GSTR1_GetHSNSummaryData(double AssesseeId, double PremiseId, int Fyear, int MonthId, int Returntype, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = GSTReport_HSNData_300_326_DALC.GetHSNSummaryData(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, Returntype, ref webexception);
            return ds;
        }



        /// <summary>
        /// This method is use to get data for the Log Report from multiple modules
        /// </summary>
        public DataSet LogReportExcel_Remote(string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            DataSet ds = LogReport_DALC.LogReportExcel(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref webexception, ModuleName);
            return ds;
        }

        /// <summary>
        /// This method is use to Delete records from Sale Register Table
        /// </summary>
        public bool Delete_SaleRegisterMaster_DALC_DeleteInvoice(int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId,
            System.Collections.ArrayList LstInvoiceId, string TableName, ref BrasatiaException.BrasatiaException webexception, GSTEntity.LogTransaction dictionary = null)
        {
            DataBaseWrapper obj_DBWrapper = RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass);

            return
            SaleRegisterMaster_DALC.DeleteInvoice(obj_DBWrapper, Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, TableName, ref webexception, dictionary);

        }

        /// <summary>
        /// Deletes the child, reference and parent rows of a sale invoice (bll_UtilFunction.fnDeleteChildrecords)
        /// </summary>
        public bool SaleRegisterMaster_DALC_DeleteChildRecords(string childTable, string parentTable, string parentKey, string referenceTable, long parentId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new SaleRegisterMaster_DALC(obj_GSTApplicatationClass).DeleteChildRecords(childTable, parentTable, parentKey, referenceTable, parentId, ref webexception);
        }

        /// <summary>
        /// Method to send gstr1 data on invoice no. basis
        /// </summary>       
        public DataSet SaleRegisterMaster_DALC_GSTR1GetInvoiceListByInvoiceNo(double AssesseeId, double PremiseId, int Fyear, int MonthId, string InvoiceNo, ref BrasatiaException.BrasatiaException webexception)
        {
            return SaleRegisterMaster_DALC.GSTR1GetInvoiceListByInvoiceNo(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, ref webexception);

        }


        public void GetGSTINAssesseeAndPremiseId(string gstin, ref long assesseeId, ref long premiseId)
        {
            RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass).GetAssesseeAndPremiseId(gstin, ref assesseeId, ref premiseId);
        }

        /// <summary>
        /// FUNCTIONALITY : This method is used to get data for B2B Table on basis of assessee id , premises and FYear
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetGSTR1DataELDABEX(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = SaleRegisterMaster_DALC.GetGSTR1DataELDABEX(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return ds;

        }


        public DataSet SaleRegisterMaster_DALC_GetGSTR1EData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetGSTR1EData(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return ds;
        }

        /// <summary>
        /// This method is use to get records from Sale Register Table
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetDataSet(long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetDataSet(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, AL, ref webexception);
            return ds;
        }
        /// <summary>
        /// This method is use to get the months with downloaded B2B records
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetDownloadedB2BmonthList(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetDownloadedB2BmonthList(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return ds;
        }
        public bool SaleRegisterMaster_DALC_ExecuteNonQuery(ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            DataBaseWrapper obj_DBWrapper = RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass);
            return SaleRegisterMaster_DALC.ExecuteNonQuery(obj_DBWrapper, AL, ref webexception);
        }

        //TO GET HSN WISE DATA ON BASIS OF QUARTER FIRST,SECOND,THIRD AND FOURTH
        public DataSet SaleRegisterMaster_DALC_GSTR1_GetHSNSummaryDataQtrly(long AssesseeId, long PremiseId, int Fyear, string MonthId, int Returntype, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = GSTReport_HSNDataQtrly_300_326_DALC.GetHSNSummaryDataQtrly(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, Returntype, ref webexception);
            return ds;
        }

        public DataSet SaleRegisterMaster_DALC_IsInvoiceIdUtilized(long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.IsInvoiceIdUtilized(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, AL, ref webexception);
            return ds;
        }

        /// <summary>
        /// Description:This method is used to get a particular invoice on Inum basis
        /// Parameters: AssesseeId,PremiseId,Fyear(Financial year),MonthId(for Amended return month is used according to B2B and CDN reurn)
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetInvoiceDataByInum(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref BrasatiaException.BrasatiaException webexception, long InvoiceId = 0)
        {

            return GSTReport_InvoiceDataByInum_XL_OL_DALC.GetInvoiceDataByInum(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref webexception, InvoiceId);


        }

        public bool SaleRegisterMaster_DALC_IsInumAlreadyExistAmmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, ref BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            returnValue = SaleRegisterMaster_DALC.IsInumAlreadyExistAmmended(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, ref webexception);
            return returnValue;
        }

        /// <summary>
        /// This method is use to Fetech records from Sale Register Table used in Mobile
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetUploaded(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetUploaded(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

            return ds;
        }

        /// <summary>
        /// This method is used to get  particular data for ammending which is uploaded
        /// </summary>
        public byte[] SaleRegisterMaster_DALC_GetDataForAmmend(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetDataForAmmend(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return ByteArrayConverter.GetObject(ds);
        }

        /// <summary>
        /// This method is used to get the yearly list of ammended data
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetAmmendedListYearly(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GetAmmendedListYearly(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);

            return ds;
        }

        /// <summary>
        /// Description:This method is used to get state wise issue of invoice
        /// Parameters: AssesseeId,PremiseId,Fyear(Financial year),
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetReportPoswise(long AssesseeId, long PremiseId, int Fyear, string statecode, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return api.APIClient_DALC.GetReportPoswiseeee(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, statecode, monthid, ref webexception);
        }

        /// <summary>
        /// This function is user to get data for Gstr1 from database
        /// </summary>
        public byte[] SaleRegisterMaster_DALC_GSTR1GetInvoiceListConsAmended(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = SaleRegisterMaster_DALC.GSTR1GetInvoiceListConsAmended(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return ByteArrayConverter.GetObject(ds);
        }

        /// <summary>
        /// </summary>
        /// <param name="InvoiceId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet DALC_GetAmendmentFlagByID(long InvoiceId, GSTUtility.ComputaionSubGSTR objComputaionSubGSTR, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTR1_AmendmentFlag_DALC.GetAmendmentFlagByID(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), InvoiceId, objComputaionSubGSTR, ref webexception);
            return ds;

        }

        public DataSet DALC_GetAmendmentFlagMultiple(long AssesseeId, long PremiseId, GSTUtility.ComputaionSubGSTR objComputaionSubGSTR, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTR1_AmendmentFlag_DALC.GetAmendmentFlagMultiple(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, objComputaionSubGSTR, ref webexception);
            return ds;

        }

        /// <summary>
        /// This method is use to Delete records from Sale Register Table
        /// </summary>
        public bool Delete_SaleRegisterMaster_DALC_DeleteInvoiceAmended(int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId,
            System.Collections.ArrayList LstInvoiceId, System.Collections.ArrayList LstOrgInvoiceId, string TableName, ref BrasatiaException.BrasatiaException webexception, GSTEntity.LogTransaction dictionary = null)
        {
            DataBaseWrapper obj_DBWrapper = RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass);

            return
            SaleRegisterMaster_DALC.DeleteInvoiceAmended(obj_DBWrapper, Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, LstOrgInvoiceId, TableName, ref webexception, dictionary);

        }

        /// <summary>
        /// This method is used to get a particular invoice on Inum basis
        /// Parameters: AssesseeId,PremiseId,Fyear(Financial year),MonthId(for Amended return month is used according to B2B and CDN reurn)
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetInvoiceDataByInumAmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref BrasatiaException.BrasatiaException webexception, long InvoiceId = 0)
        {
            return
            GSTReport_InvoiceDataByInum_XL_OL_DALC.InvoiceDataById(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref webexception, InvoiceId);
        }

        /// <summary>
        /// This method is use to get the invoice list from Sale Register Table
        /// </summary>
        public DataSet GST_SaleRegister_Rep_DALC_GetInvoicelist(long AsseseeId, long Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = GST_SaleRegister_Rep_DALC.GetInvoicelist(RemoteMobileClass.GetGSTApplication(obj_GSTApplicatationClass), AsseseeId, Premiseid, Fyear, Monthid, ref webexception);

            return ds;

        }

        #endregion

        #region [ GSTR-1A ]

        public bool EcomSaleRegisterMaster_DALC_InsertEcomSaleRegisterMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> listEntityPDet = EntityListDeserializer.GetObjectValue(bData);
            bool bRes = EntityInserter.InsertEcomSaleRegisterMaster(RemoteMobileClass.ComProgressReport(obj_GSTApplicatationClass), listEntityPDet, ref webexception);
            return bRes;
        }

        public DataSet DALC_GetEcomSaleData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = EcomSaleRegisterMaster_DALC.GetEcomSaleData(RemoteMobileClass.ComProgressReport(obj_GSTApplicatationClass), ref webexception);
            return ds;
        }

        #endregion

        #region [ GSTR-2 ]

        /// <summary>
        /// This method will the check the records of GSTR 2A from database
        /// </summary>
        public DataSet PurchageRegisterMaster_DALC_CheckGSTR2ATransMonthly(int Fyear, int MonthId, int formType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTR2A_Download_DALC.GetForMonthlyRecs(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Fyear, MonthId, formType, ref webexception);
            return ds;
        }

        public DataSet PurchageRegisterMaster_DALC_CheckGSTR2ATransMonthly(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.CheckGSTR2ATrans(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return ds;
        }

        /// <summary>
        /// INSERT DATA IN DATABASE SENDED FROM MOBILE
        /// </summary>      
        public bool PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> listEntityPDet = EntityListDeserializer.GetObjectValue(bData);
            bool bRes = EntityInserter.InsertEcomSaleRegisterMaster(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), listEntityPDet, ref webexception);
            return bRes;
        }

        /// <summary>
        /// Description : Insert GSTR2A Data received from web service for processing.
        /// </summary>
        public bool GST2APurchageRegisterMaster_DALC_Insert(List<GSTEntity.EntityPChild> Purchase, ref BrasatiaException.BrasatiaException webexception)
        {
            return EntityInserter.InsertEcomSaleRegisterMaster(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Purchase, ref webexception);
        }

        /// <summary>
        /// DELETE ALL THE BY PARTY NAME OR INVOICE NO
        /// </summary>
        public bool PurchaseRegisterMaster_DALC_DeletePurchaseRegister(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> listEntityPrice = EntityListDeserializer.GetObjectValue(bData);
            bool bRes = ChallanDeleteCommand.DeletePurchaseRegisterUsingParty(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), listEntityPrice, ref webexception);
            return bRes;
        }
        /// <summary>
        /// This method is use to Delete records from Purchage Register Table
        /// </summary>
        public bool PurchageRegisterMaster_DALC_DeletePurchageRegister(ref BrasatiaException.BrasatiaException webexception)
        {
            bool bRes = PurchaseRegisterMaster_DALC.DeletePurchaseRegister(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), ref webexception);
            return bRes;
        }

        /// <summary>
        /// This method is used to get data froom purchaseregisterdatatable
        /// </summary>
        public DataSet DALC_GetPurchageInvoiceData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.GetPurchageInvoiceData(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), InvoiceId, ref webexception);
            return ds;
        }

        public DataSet DALC_GetPurchageInvoiceData2B(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTR2B_PurchaseRegisterMaster_DALC.Get_PurchaseData2B(Gstr2BConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), InvoiceId, ref webexception);
            return ds;
        }

        public DataSet DALC_GetPurchageInvoiceData2A(long _AsseesseID, long _PremiseID, int _MonthId, int _Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GST2ARegisterMaster_DALC.GetPurchageInvoiceData2A(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), _AsseesseID, _PremiseID, _MonthId, _Fyear, ref webexception);
            return ds;
        }

        /// <summary>
        /// This method is use to Fetch records of Purchase invoice data
        /// </summary>
        public DataSet GSTR2GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = PurchaseRegisterMaster_DALC.GSTR2GetInvoiceList(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return ds;
        }

        /// <summary>
        /// This method is used to check invoice exists or not against provided parameters
        /// </summary>
        public bool Check2AInvoiceexist(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            bool bRes = PurchaseRegisterMaster_DALC.Check2AInvoiceexist(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), AsseseeId, Premiseid, Fyear, Monthid, ref webexception);
            return bRes;
        }

        /// <summary>
        /// This method is used to update data from mobile
        /// </summary>        
        public bool PurchageRegisterMaster_DALC_UpdatePurchaseRegister(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> listEntityPDet = EntityListDeserializer.GetObjectValue(bData);

            bool bRes = EntityUpdater.UpdateSaleRegisterMaster(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), listEntityPDet, ref webexception);
            return bRes;
        }

        public bool PurchageRegisterMaster_DALC_UpdatePurchaseRegisterV1(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> objChildList = EntityListDeserializer.GetObjectValue(bData);

            bool bRes = PurchaseRegisterMaster_DALC.Update2BPurchaseRegister(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), objChildList, ref webexception);
            return bRes;
        }

        /// <summary>
        /// Returns the invoice list for approval; any form type other than 0 is read from the reconciliation data.
        /// </summary>
        public byte[] GSTR2GetInvoiceListForApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            PurchageRegisterMaster_DALC obj_Connection = Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass);
            switch (formType)
            {
                case 0:
                    ds = PurchaseRegisterMaster_DALC.GSTR2GetInvoiceListForApproval(obj_Connection, AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception);
                    break;

                default:
                    ds = API_GSTR2.GetData_DALC.ReconGSTR2GetInvoiceListForApproval(obj_Connection, AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception);
                    break;

            }

            return ByteArrayConverter.GetObject(ds);
        }

        /// <summary>
        /// Summary : This method will fetch the data in which party name or invoiceno does not confirm with the 2B data and expense name is not mapped yet.
        /// </summary>
        public DataSet PurchageRegisterMaster_DALC_GetPartyWithInvoice(double AssesseeId, double PremiseId, int Fyear, int MonthId,
            GSTUtility.TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.PurchageRegisterMaster_DALC_GetPartyWithInvoice(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass),
                AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, ref webexception);
            return ds;
        }

        /// <summary>
        /// Summary : This method will fetch the data in which party name or invoiceno does not confirm with the 2B data and expense name is not mapped yet.b
        /// </summary>
        public DataSet PurchageRegisterMaster_DALC_GetUnMappedPartyWithInvoice(double AssesseeId, double PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.PurchageRegisterMaster_DALC_GetUnMappedPartyWithInvoice(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass),
                AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, IsISD, ref webexception);
            return ds;
        }
        /// <summary>
        /// Summary : This method will fetch the data in which party name or invoiceno does not confirm with the 2B data and expense name is not mapped yet.
        /// </summary>
        public DataSet PurchageRegisterMaster_DALC_GetUnMappedParty(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.PurchageRegisterMaster_DALC_GetUnMappedParty(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass),
                AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return ds;
        }

        public byte[] PurchageRegisterMaster_DALC_GetInvoicelistCons(int filtertype, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = PurchaseRegisterMaster_DALC.GetInvoicelistCons(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), filtertype, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return ByteArrayConverter.GetObject(ds);
        }

        /// <summary>
        /// Method to fetch B2B Eligibility ITC table data
        /// </summary>
        public DataSet GST2PurchageRegisterMaster_DALC_GetB2B_EligibilityITC(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = new DataSet();
            ds = GSTR2B_EligibilityITC_DALC.GetB2B_EligibilityITC(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
            return ds;
        }

        public bool GST_PurchaseRegisterMaster_DALC_GetCFSData(long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            bool isExists;
            isExists = PurchaseRegisterMaster_DALC.GetCFSData(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear,
                MonthId, obj_TransactionType, ref webexception);
            return isExists;
        }

        public bool GST_PurchaseRegisterMaster_DALC_GetSNOData(long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            bool isExists;
            isExists = PurchaseRegisterMaster_DALC.GetSNOData(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
            return isExists;
        }

        public DataSet GST2PurchageRegisterMaster_DALC_Get_B2BalldataforSummary(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.Get_B2BalldataforSummary(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
            return ds;
        }

        /// <summary>
        /// Gets the GSTR2A summary for the given range of months
        /// </summary>
        public DataSet PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualy(long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = PurchaseRegisterMaster_DALC.GetGSTR2ADataAnnualy(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
            return ds;
        }

        /// <summary>
        /// Method to GET PREMISE NAME OF GIVEN ASSESSEE
        /// </summary>        
        public DataSet GetRemote_PremiseName(long Assesseeid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.GetRemote_PremiseName(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Assesseeid, ref webexception);
            return ds;
        }

        public DataSet PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualy2A(int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = PurchaseRegisterMaster_DALC.GetGSTR2ADataAnnualy2A(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
            return ds;
        }

        public DataSet PurchageRegisterMaster_DALC_GetVendorStatusData(long AssesseeID, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.GetVendorStatusData(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), AssesseeID, PremiseId, Fyear, ref webexception);
            return ds;
        }

        public DataSet PurchageRegisterMaster_DALC_CheckGSTR2ATrans(long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.CheckGSTR2ATrans(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, ref webexception);
            return ds;
        }

        public DataSet PurchageRegisterMaster_DALC_GetPurchaseJan2020Data()
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.GetPurchaseJan2020Data(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass));
            return ds;
        }

        public DataSet PurchageRegisterMaster_DALC_GetGSTR3BValidationData(long Assesseeid, long PremiseId, int Fyear, int MonthId, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = PurchaseRegisterMaster_DALC.GetGSTR3BValidationData(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Assesseeid, PremiseId, Fyear, MonthId, StateCode, ref webexception);
            return ds;
        }

        /// <summary>
        /// For GSTR_4
        /// </summary>        
        public DataSet PurchageRegisterMaster_DALC_GetGSTR_4ADataAnnualy2A(int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = GetGSTR_4ADataAnnualy2A.GetGSTR_4ADataAnnualy2A(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
            return ds;
        }



        /// <summary>
        /// This method is use to fetch monthly data for CDNR
        /// </summary>
        public DataSet PurchaseRegisterMaster_DALC_GetDownloadedCDNRmonthList(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = PurchaseRegisterMaster_DALC.GetDownloadedCDNRmonthList(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);

            return ds;
        }

        /// <summary>
        /// This method is use to get records from Purchase Register Table
        /// </summary>
        public DataSet PurchaseRegisterMaster_DALC_GetDataSet(long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = PurchaseRegisterMaster_DALC.GetDataSet(Gstr2ConnectionFactory.GetGSTApplication(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, AL, ref webexception);
            return ds;
        }

        #endregion

        #endregion

        #region [ DASHBOARD ]

        #region [ GSTR-1 ]

        /// <summary>
        /// This method is used to get Data for GSTR1 Computation and store it in Dataset
        /// </summary>
        public DataSet Computation_DALCGetGSTR1DataForDashboard(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.PreDashboardGetTransactionsSummary(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            return ds;
        }

        #endregion

        #region [ GSTR-2 ]

        /// <summary>
        /// This method is used to get Data for GSTR2 Computation and store it in Dataset
        /// </summary>
        public DataSet Computation_DALCGetGSTR2DataForDashboard(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.PrePurchaseDashboardGetTransactionsSummary(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            return ds;
        }

        #endregion

        #endregion

        #region [ Computation ]

        /// <summary>
        /// This method is used to get Data for Computation and store it in Dataset
        /// </summary>
        public DataSet Computation_DALC_GetDataComputation1(int Fyear, int MonthId, double Assesseeid, double PremiseId, int ComputationType, int argtype, int Carry2AData, int Carry2ADate, int IsFrom2A2B, bool RefreshPartyType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.GetDataComputation(Fyear, MonthId, Assesseeid, PremiseId, ComputationType, argtype, ref webexception, Carry2AData, Carry2ADate, IsFrom2A2B, RefreshPartyType);
            return ds;
        }
        /// <summary>
        /// This method is used to get Data of Computation for the grid and store it in Dataset
        /// </summary>
        public DataSet Computation_DALC_GetDataComputationV2(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.GetDataComputation(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            return ds;
        }

        /// <summary>
        /// This method is used to get Data for Computation for Composition and store it in Dataset.
        /// </summary>

        public DataSet Computation_DALC_GetDataComputation_Composition(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.GetDataComputation_Composition(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            return ds;
        }

        /// <summary>
        /// This method will return the data of an invoice
        /// </summary>
        public DataSet DALC_GetInvoiceData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.GetInvoiceData(InvoiceId, ref webexception);
            return ds;
        }

        /// <summary>
        /// This method will return data of DebitCDNR or CreditCDNR or DebitCDNUR or CreditCDNUR
        /// </summary>
        public DataSet DALC_GetDbCrData(double NoteId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.GetDbCrData(NoteId, ref webexception);
            return ds;
        }

        /// <summary>
        /// To check whether last inserted record is of current fyear or not
        /// </summary>
        public GSTEntity.GST_CheckRecord Computation_DALC_IfRecordExist(double AssesseeId, double PremiseId, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception, int FormType = 0)
        {
            GSTEntity.GST_CheckRecord obj_GSTEntity_CheckRecord = new GSTEntity.GST_CheckRecord();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            obj_GSTEntity_CheckRecord = obj_GST_Computation_DALC.IfRecordExist(AssesseeId, PremiseId, MonthId, Fyear, ref webexception, FormType);
            return obj_GSTEntity_CheckRecord;
        }

        /// <summary>
        /// This method will return invalid data
        /// </summary>
        public DataSet Computation_DALC_GetInvalidData(double AssesseeId, double PremiseId, int Fyear, int MonthId, GSTUtility.DealerType _DealerType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.GetInvalidData(AssesseeId, PremiseId, Fyear, MonthId, _DealerType, ref webexception);
            return ds;
        }

        /// <summary>
        /// This method will return business units
        /// </summary>
        public DataSet Computation_DALC_BusinessUnits(long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            ds = obj_GST_Computation_DALC.BusinessUnits(AssesseeId, PremiseId, ref webexception);
            return ds;
        }
        /// <summary>
        /// This method will return true if gstr1 has invalid data otherwise false.
        /// </summary>
        public bool Computation_DALC_GetCheckInvalidData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            QueryMapDalc obj_GST_Computation_DALC = new QueryMapDalc(obj_GSTApplicatationClass);
            return obj_GST_Computation_DALC.GetCheckInvalidData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        #endregion
    }
}
