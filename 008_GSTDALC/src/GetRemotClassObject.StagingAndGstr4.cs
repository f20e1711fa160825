/*
 * Exposes the remote entry points of GetRemotClassObject for GSTR-3B, GSTR-4, GSTR-1/1A, staging,
 * job-work and settings data. Each method builds a fresh dalconnobj, or a fresh DALC instance,
 * from obj_GSTApplicatationClass, forwards its arguments to one data-access call, and returns that
 * call's DataSet, bool, int or string. Write calls receive their rows as a byte array, which
 * GSTHelper.ByteArrayToObject turns back into a List<EntityPChild> (a List<string> for the GSTIN
 * status call) before forwarding. Two reads go the other way and return their result serialized
 * into bytes. Most methods report errors through a ref BrasatiaException that is passed by
 * reference straight to the callee. No state is kept between calls at this level;
 * obj_GSTApplicatationClass is only read.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.IO;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using BrasatiaException;
using System.Windows.Forms;
using GSTUtility;
using Microsoft.Win32;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;
using System.Security.Cryptography;
using Ionic;
using GSTEntity;
using System.IO.Compression;
using Support;

namespace GSTDALC
{
    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {
        #region Remote Calls

        /// <summary>
        /// Unpacks the payload as a List&lt;string&gt; rather than the List&lt;EntityPChild&gt; the
        /// other writers use, then hands it with a new connection wrapper to
        /// GST_GSTINStatus.FilingStatusDeatils. The explicit cast throws InvalidCastException if
        /// the bytes deserialize to any other type.
        /// </summary>
        public DataSet GST_GSTINStatus_DALCFilingStatusDeatils(byte[] gstin, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            List<string> objList = new List<string>();
            objList = (List<string>)GSTHelper.ByteArrayToObject(gstin);
            return GST_GSTINStatus.FilingStatusDeatils(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }

        #region GSTR3B

        /// <summary>
        /// Inserts GSTR-3B opening balances. The payload must deserialize to a
        /// List&lt;EntityPChild&gt;; the rebuilt rows go to GST_OPENINGBAL.Insert, and its bool is
        /// returned unchanged.
        /// </summary>
        public bool GST_OPENINGBAL_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST_OPENINGBAL.Insert(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }

        /// <summary>
        /// Read counterpart of the opening-balance insert and update. The keys go through in
        /// AssesseeId, PremiseId, Fyear, Monthid order, which most period lookups below also use;
        /// the exceptions are noted where they occur.
        /// </summary>
        public DataSet GST_OPENINGBAL_DALC_GetOpeningBal(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST_OPENINGBAL.GetOpeningBalance(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        /// <summary>
        /// Unpacks the payload the same way as the insert, but routes it to GST_OPENINGBAL.Update,
        /// which decides which rows change from the deserialized list.
        /// </summary>
        public bool GST_OPENINGBAL_DALC_Update(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST_OPENINGBAL.Update(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }

        #endregion

        #region CDNUR

        /// <summary>
        /// The name carries no _Insert suffix, yet the rebuilt CDNUR rows go to GST_CDNUR.Insert.
        /// </summary>
        public bool GST_CDNUR_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST_CDNUR.Insert(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// The ids arrive as double rather than long and are forwarded as doubles, so the remote
        /// signature differs from the opening-balance read even though the four keys are the same.
        /// </summary>
        public DataSet GST_CDNUR_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST_CDNUR.GetCurrentMonthData(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }


        #endregion

        #region R2 And R2A
        /// <summary>
        /// Loads the R2/R2A data set for one period and returns whatever Tables.R2R2ANew returns,
        /// including any error it sets in webexception.
        /// </summary>
        public DataSet Get_ds_R2R2A_Data_FromDb_ro(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsR_2_BData = new DataSet();
            dsR_2_BData = Tables.R2R2ANew(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return dsR_2_BData;
        }


        /// <summary>
        /// Delegates the config-file check and copy to GSTExcelService with a fresh connection
        /// wrapper; both the bool and any error come straight from that call.
        /// </summary>
        public bool DALC_CheckAndCopyConfigFile(ref BrasatiaException.BrasatiaException webexception)
        {
            return GSTExcelService.CheckAndCopyConfigFile(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), ref webexception);
        }
        /// <summary>
        /// Reads the pending-error summary of staging rows, filtered by form type, period, GSTIN
        /// and unit code. This wrapper takes Month before Year, but the callee receives Year then
        /// Month. GetStagingErrorData and GetStagingSuccessData are called the same way, while the
        /// three Details reads pass Month first.
        /// </summary>
        public DataSet DALC_GetStagingPendingErrorData(string FormType, int Month, int Year, string gstin, string unitcode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTExcelService.GetStagingPendingErrorData(new dalconnobj(obj_GSTApplicatationClass), FormType, Year, Month, gstin, unitcode, ref webexception);
            return ds;
        }
        /// <summary>
        /// Returns the detail rows behind the pending-error summary. Here Month is forwarded ahead
        /// of Year, in this wrapper's own order.
        /// </summary>
        public DataSet DALC_GetStagingPendingErrorDetailsData(string FormType, int Month, int Year, string gstin, string unitcode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTExcelService.GetStagingPendingErrorDetailsData(new dalconnobj(obj_GSTApplicatationClass), FormType, Month, Year, gstin, unitcode, ref webexception);
            return ds;
        }
        /// <summary>
        /// Deletes staging rows for a GSTIN, form type and period, passing the IsCompleted and
        /// IsSuccess flags and objtransaction to the callee unchanged. C# requires an optional
        /// parameter to follow every required one, so unit has to sit after the ref webexception.
        /// </summary>
        public bool DALC_Delete_StagingData(string gstin, string FormType, int Fyear, int Month, int IsCompleted, int IsSuccess, LogTransaction objtransaction, ref BrasatiaException.BrasatiaException webexception, string unit = "") => GSTExcelService.DeleteStagingData(new dalconnobj(obj_GSTApplicatationClass), gstin, FormType, Fyear, Month, IsCompleted, IsSuccess, objtransaction, ref webexception, unit);
        /// <summary>
        /// Reads the error summary; like the pending variant, it forwards Year before Month.
        /// </summary>
        public DataSet DALC_GetStagingErrorData(string FormType, int Month, int Year, string gstin, string unitcode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTExcelService.GetStagingErrorData(new dalconnobj(obj_GSTApplicatationClass), FormType, Year, Month, gstin, unitcode, ref webexception);
            return ds;
        }
        /// <summary>
        /// Takes an extra ErrorMessage argument, which reaches the callee between FormType and
        /// Month; Month still goes ahead of Year.
        /// </summary>
        public DataSet DALC_GetStagingErrorDetailsData(string FormType, string ErrorMessage, int Month, int Year, string gstin, string unitcode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTExcelService.GetStagingErrorDetailsData(new dalconnobj(obj_GSTApplicatationClass), FormType, ErrorMessage, Month, Year, gstin, unitcode, ref webexception);
            return ds;
        }
        /// <summary>
        /// Reads the success summary, again passing Year before Month to the service.
        /// </summary>
        public DataSet DALC_GetStagingSuccessData(string FormType, int Month, int Year, string gstin, string unitcode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTExcelService.GetStagingSuccessData(new dalconnobj(obj_GSTApplicatationClass), FormType, Year, Month, gstin, unitcode, ref webexception);
            return ds;
        }
        /// <summary>
        /// Returns success detail rows, passing Month before Year as the other Details reads do.
        /// </summary>
        public DataSet DALC_GetStagingSuccessDetailsData(string FormType, int Month, int Year, string gstin, string unitcode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            ds = GSTExcelService.GetStagingSuccessDetailsData(new dalconnobj(obj_GSTApplicatationClass), FormType, Month, Year, gstin, unitcode, ref webexception);
            return ds;
        }
        /// <summary>
        /// Deletes staging data by a string id. The callee's argument order differs from this
        /// wrapper's: id, Fyear and Month come before FormType, followed by objtransaction.
        /// </summary>
        public bool DALC_Delete_DataFromStagingonID(string FormType, string id, int Fyear, int Month, LogTransaction objtransaction, ref BrasatiaException.BrasatiaException webexception) => (GSTExcelService.DeleteDataFromStagingOnID(new dalconnobj(obj_GSTApplicatationClass), id, Fyear, Month, FormType, objtransaction, ref webexception));
        /// <summary>
        /// Rebuilds the party-master rows and passes them with FormType to
        /// Update_StagingDatafor_Partymaster, which sets partycode through its own out parameter.
        /// DALC_Update_OtherTablesStagingData below takes a partycode as input; this is the only
        /// method here that hands one back.
        /// </summary>
        public bool DALC_Update_StagingDataforpartymaster(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData, out string partycode)
        {
            partycode = string.Empty;
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_Partymaster(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList, out partycode);
        }
        /// <summary>
        /// First of a family of staging updaters that share the same steps: deserialize bData to a
        /// List&lt;EntityPChild&gt;, call the GSTExcelService method for that register with
        /// FormType and webexception ahead of the list, and return its bool. Only the target method
        /// differs, so adding a register means adding a matching Update_StagingDatafor_ method on
        /// the service.
        /// </summary>
        public bool DALC_Update_StagingDataforSaleRegister(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_SaleRegister(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }
        /// <summary>
        /// The GSTR7 entry point writes through Update_StagingDatafor_TDSMaster. The service
        /// method's name, not this wrapper's, identifies the table logic that runs.
        /// </summary>
        public bool DALC_Update_StagingDataforGSTR7(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_TDSMaster(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }
        /// <summary>
        /// Purchase-side twin of the sale register updater; the payload shape is the same
        /// List&lt;EntityPChild&gt;, and only the service method changes.
        /// </summary>
        public bool DALC_Update_StagingDataforPurchaseRegister(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_PurchaseRegister(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }

        /// <summary>
        /// Advance tax updates come as a sale and purchase pair, each with its own service method.
        /// Both accept the same list type, so a payload sent to the wrong one is not detected here.
        /// </summary>
        public bool DALC_Update_StagingDataforAdvanceTaxSale(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_AdvanceTaxSale(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }
        public bool DALC_Update_StagingDataforAdvanceTaxPurchase(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_AdvanceTaxPurchase(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }
        /// <summary>
        /// Debit/credit updates follow the same sale and purchase split as the advance tax pair.
        /// </summary>
        public bool DALC_Update_StagingDataforDebitCreditSale(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_DebitCreditSale(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }
        public bool DALC_Update_StagingDataforDebitCreditPurchase(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_DebitCreditPurchase(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }

        /// <summary>
        /// Advance adjustment pair, sale then purchase, built the same way as the advance tax pair
        /// above.
        /// </summary>
        public bool DALC_Update_StagingDataforAdvanceAdjustmentSale(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_AdvanceAdjustmentSale(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }
        public bool DALC_Update_StagingDataforAdvanceAdjustmentPurchase(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_AdvanceAdjustmentPurchase(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }

        /// <summary>
        /// HSN summary pair; the service methods keep the Sumary spelling, so search for them as
        /// written.
        /// </summary>
        public bool DALC_Update_StagingDataforHSNSumarySale(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_HSNSumarySale(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }
        public bool DALC_Update_StagingDataforHSNSumaryPurchase(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_HSNSumaryPurchase(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }



        /// <summary>
        /// Updates invoice-issued staging rows; this is the last per-register updater before the
        /// cross-table update below.
        /// </summary>
        public bool DALC_Update_StagingDataforInvoiceIssued(string FormType, ref BrasatiaException.BrasatiaException webexception
, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTExcelService.Update_StagingDatafor_InvoiceIssued(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, objList);
        }
        /// <summary>
        /// Runs the service's update across the other staging tables for one form type, using the
        /// partycode given by the caller. It takes no row payload, only FormType and partycode.
        /// </summary>
        public bool DALC_Update_OtherTablesStagingData(string FormType, ref BrasatiaException.BrasatiaException webexception, string partycode) => (GSTExcelService.Update_OtherTablesStagingData(new dalconnobj(obj_GSTApplicatationClass), FormType, ref webexception, partycode));
        /// <summary>
        /// Returns the config contents as a string from GSTExcelService.DALC_ReadConfigFile;
        /// DALC_SaveConfigFile below writes a string back.
        /// </summary>
        public string DALC_ReadConfigFile(ref BrasatiaException.BrasatiaException webexception)
        {
            string xml = string.Empty;
            return GSTExcelService.DALC_ReadConfigFile(new dalconnobj(obj_GSTApplicatationClass), ref webexception);
        }
        /// <summary>
        /// Unlike most calls here, it has no webexception parameter, so the bool from
        /// GSTExcelService.DALC_SaveConfigFile is the only result the caller gets.
        /// </summary>
        public bool DALC_SaveConfigFile(string xml)
        {
            return GSTExcelService.DALC_SaveConfigFile(new dalconnobj(obj_GSTApplicatationClass), xml);
        }
        /// <summary>
        /// Delegates the service status query to GSTWindowsServices and passes its int back as is;
        /// no error holder is involved.
        /// </summary>
        public int DALC_CheckWindowService()
        {
            return GSTWindowsServices.DALC_CheckWindowService(new dalconnobj(obj_GSTApplicatationClass));
        }
        /// <summary>
        /// Forwards status unchanged to GSTWindowsServices.DALC_StartStopService and returns its
        /// int, so the meaning of both numbers is defined there.
        /// </summary>
        public int DALC_StartStopService(int status)
        {
            int services = GSTWindowsServices.DALC_StartStopService(new dalconnobj(obj_GSTApplicatationClass), status);
            return services;
        }
        /// <summary>
        /// Writes window-service log rows. The bytes must hold a List&lt;EntityPChild&gt;, which
        /// GST_WindowServiceLog.Insert receives together with a fresh connection wrapper.
        /// </summary>
        public bool DALC_WindowServiceLog(ref BrasatiaException.BrasatiaException webexception, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST_WindowServiceLog.Insert(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// Fills the GSTIN selection list from GST_Assessee_DetailsMaster.GetGSTINCombo; it takes
        /// no filter arguments beyond the error holder.
        /// </summary>
        public DataSet Remote_GetGSTIN(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsGSTIN = new DataSet();
            return dsGSTIN = GST_Assessee_DetailsMaster.GetGSTINCombo(new dalconnobj(obj_GSTApplicatationClass), ref webexception);
        }
        /// <summary>
        /// Inserts staging edit-log rows. It pairs with StagingEdit_DALC_LoadLogData, which reads
        /// through the same GSTStaginEditLog type.
        /// </summary>
        public bool DALC_StagingEditingLogs(ref BrasatiaException.BrasatiaException webexception, byte[] bData)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTStaginEditLog.Insert(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// FromDate and ToDate travel as strings, so their format is whatever
        /// GSTStaginEditLog.LoadLogData accepts. ModuleName follows the ref parameter and is
        /// forwarded last.
        /// </summary>
        public DataSet StagingEdit_DALC_LoadLogData(string FromDate, string ToDate, ref BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            return GSTStaginEditLog.LoadLogData(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), FromDate, ToDate, ref webexception, ModuleName);

        }
        #endregion

        #region 3B Additions made to missing books of accounts in GSTR-2, reversal of input tax credit in GSTR-2 and mismatch between GSTR-3B and GSTR-2 return                
        /// <summary>
        /// Saves the ITC reversal/reclaim rows for the GSTR-2 mismatch section through
        /// GST_ITCReversalReclaimR2.ITCReversalReclaimR2 and returns its bool.
        /// </summary>
        public bool GST_ITCReversalReclaimR2_DALC_ITCReversalReclaimR2(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST_ITCReversalReclaimR2.ITCReversalReclaimR2(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// The period keys here are MonthId then Fyear, the reverse of most lookups in this class,
        /// and they are forwarded in that order. Both are int, so swapping them at a call site,
        /// e.g. (…, 2, 7) against (…, 7, 2), compiles without complaint.
        /// </summary>
        public DataSet DALC_GetITCReversalRclaimR2Data(long AssesseeId, long PremiseId, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return GST_ITCReversalReclaimR2.GetITCReversalRclaimR2Data(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, MonthId, Fyear, ref webexception);
        }
        #endregion

        #region 3B Addition in tax liability of GSTR-1 return but not reported there
        /// <summary>
        /// Inserts the GSTR-3B addition/reduction rows via GST_3BAdditionReduction.Insert, using
        /// the same unpack-and-forward steps as the other writers.
        /// </summary>
        public bool GST_AdditionReduction_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST_3BAdditionReduction.Insert(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// Uses the same MonthId-before-Fyear order as the ITC reversal read above; both are ints,
        /// so the compiler would not catch a swap.
        /// </summary>
        public DataSet DALC_GetAdditionReductionMismatchData(long AssesseeId, long PremiseId, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return GST_3BAdditionReduction.GetAdditionReductionMismatchData(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, MonthId, Fyear, ref webexception);
        }
        #endregion


        #region GSTR4
        /// <summary>
        /// Reads the quarterly GSTR-4 purchase report. status is an extra int handed to
        /// GST4PurchaseRegister.GetReportquaterly after the period keys.
        /// </summary>
        public DataSet GST4PurchageRegisterMaster_DALC_GetReportQuarterly(long AssesseeId, long PremiseId, int Fyear, int MonthId, int status, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST4PurchaseRegister.GetReportquaterly(new dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, status, ref webexception);
        }
        /// <summary>
        /// Returns the quarterly invoice list for the same register, keyed by assessee, premise,
        /// Fyear and MonthId.
        /// </summary>
        public DataSet GST4PurchageRegisterMaster_DALC_GetInvoiceListQuarterly(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST4PurchaseRegister.PurchageRegisterMaster_GetInvoiceListQuarterly(new dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Updates GSTR-4 purchase rows from the deserialized list; the name keeps the Pruchase
        /// spelling.
        /// </summary>
        public bool Pruchase4_DALC_Update(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST4PurchaseRegister.Update(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// IsError sits before the ref parameter in this signature but after it in the callee's, so
        /// it is forwarded last.
        /// </summary>
        public DataSet GSTR4_GetInvoiceListData(long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST4PurchaseRegister.GetInvoiceListData(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception, IsError);
        }

        #region Debit Credit
        /// <summary>
        /// GSTR-4 debit/credit notes go through LookupCacheDalc. Writes call its static Insert or
        /// Update with a newly built instance, while reads build an instance and call an instance
        /// method. Either way, a new instance is made for each call, so nothing carries over
        /// between calls at this level.
        /// </summary>
        public bool GSTR4_DebitCreditNoteRegister_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return LookupCacheDalc.Insert(new LookupCacheDalc(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// Takes no period arguments and returns the parameterless GetData result.
        /// DALC_4GetDebitCreditData below calls the overload that takes an invoice id.
        /// </summary>
        public DataSet GSTR4_DebitCreditNoteRegister_DALC_GetData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GetData(ref webexception);
        }
        /// <summary>
        /// Unlike the other reads, this one serializes the list returned by GetDbCrList with
        /// GSTHelper.ObjectToByteArray and returns bytes, so the caller must turn them back into an
        /// object itself. The yearly variant further down calls a GetDbCrList overload without
        /// MonthId and returns a DataSet directly.
        /// </summary>
        public byte[] GSTR4_DbCr_DALC_GetDbCrList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc((obj_GSTApplicatationClass));
            return GSTHelper.ObjectToByteArray(objGST4_DebitCreditNoteRegister.GetDbCrList(Assesseeid, PremiseId, Fyear, MonthId, ref webexception));
        }
        /// <summary>
        /// Fetches debit/credit data for one invoice id through the GetData(long, ref) overload.
        /// </summary>
        public DataSet DALC_4GetDebitCreditData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GetData(InvoiceId, ref webexception);
        }

        /// <summary>
        /// Calls the static Update on LookupCacheDalc with a fresh instance and the deserialized
        /// notes, mirroring the insert above.
        /// </summary>
        public bool CreditDebit4_DALC_Update(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return LookupCacheDalc.Update(new LookupCacheDalc(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// Reads comparison data for one period and returns it as a DataSet rather than bytes.
        /// </summary>
        public DataSet GSTR4_DbCr_DALC_GetDbCrListForCompare(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GetDbCrListForCompare(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Keeps the _dup suffix of its remote name; it reads GetDrCrData for the given period
        /// using double ids.
        /// </summary>
        public DataSet GSTR4_CreditDebitMaster_DALC_GetDrCrData_dup(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GetDrCrData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Deletes a single GSTR-4 note by its id and returns the bool from
        /// DeleteGSTR4DrCrNoteByNoteId.
        /// </summary>
        public bool GSTR4_DebitCreditNoteRegister_DALC_DeleteGSTR4DrCrNoteByNoteId(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.DeleteGSTR4DrCrNoteByNoteId(Id, ref webexception);
        }
        /// <summary>
        /// Yearly list: it calls the same GetDbCrList name as the byte-returning method above, but
        /// without MonthId.
        /// </summary>
        public DataSet GSTR4_DbCr_DALC_GetDbCrListYearly(double Assesseeid, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GetDbCrList(Assesseeid, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// Passes the note id, number, party, assessee, premise, note type and year to IfNoteExist
        /// and returns the callee's bool.
        /// </summary>
        public bool GSTR4_DebitCreditNoteRegister_DALC_IfNoteExist(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.IfNoteExist(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, ref webexception);
        }
        /// <summary>
        /// IsInvalid is an extra int passed after MonthId to GetCurrentMonthData.
        /// </summary>
        public DataSet GSTR4_DbCr_DALC_GetCurrentMonthData(double Assesseeid, double PremiseId, int Fyear, int MonthId, int IsInvalid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GetCurrentMonthData(Assesseeid, PremiseId, Fyear, MonthId, IsInvalid, ref webexception);
        }
        /// <summary>
        /// Reads quarterly notes through Getquarterlydata, forwarding MonthId as given.
        /// </summary>
        public DataSet GSTR4_DbCr_DALC_GetquarterlyData(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.Getquarterlydata(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Reads settled notes. The ids here are long while the neighbouring reads take double, so
        /// the remote proxy signatures differ from method to method.
        /// </summary>
        public DataSet GSTR4_DbCr_DALC_GetGSTR4SettledNotes(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GetGSTR4SettledNotes(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Reads ITC eligibility data for the credit/debit notes of one period.
        /// </summary>
        public DataSet GSTR4_DbCr_DALC_GetCDN_EligibilityITC(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GetCDN_EligibilityITC(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// This rate-wise summary and the plain summary below both call GST4_-prefixed instance
        /// methods with the same four period keys.
        /// </summary>
        public DataSet GSTR4_DebitCredit_Note_SummaryRatewise(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GST4_DebitCredit_Note_SummaryRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public DataSet GSTR4_DebitCredit_Note_Summary(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            LookupCacheDalc objGST4_DebitCreditNoteRegister = new LookupCacheDalc(((obj_GSTApplicatationClass)));
            return objGST4_DebitCreditNoteRegister.GST4_DebitCredit_Note_Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion

        #region External Supplies
        #region GSTR 3B Offset Tax Liability        
        /// <summary>
        /// Inserts GSTR-3B offset liability rows via GST_3BOffsetLiablity; the read below returns
        /// them for one period.
        /// </summary>
        public bool GST_3BOffsetLiablity_DALC_InsertGST_3BOffsetLiablity(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST_3BOffsetLiablity.InsertGST_3BOffsetLiablity(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        public DataSet GST_3BOffsetLiablity_DALC_GetDataGST_3BOffsetLiablityById(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return GST_3BOffsetLiablity.GetDataGST_3BOffsetLiablityById(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion
        #endregion
        #region TransferLogMaster
        /// <summary>
        /// Transfer log rows are inserted and updated from the same List&lt;EntityPChild&gt;
        /// payload shape; the GetData read between them takes no filter.
        /// </summary>
        public bool GST_TransferLog_DALC_InsertTransferLogMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTTransferLog.InsertTransferLogMaster(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        public DataSet DALC_GetTransferLogData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return GSTTransferLog.GetData(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), ref webexception);
        }
        public bool GST_TransferLog_DALC_UpdateTransferLogMaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GSTTransferLog.UpdateTransferLogMaster(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        #endregion
        /// <summary>
        /// Reads GSTR-4 return data through a GstDalcExtras instance. The argument order is Fyear,
        /// MonthId, then the two ids, unlike the ids-first order used elsewhere.
        /// </summary>
        public DataSet GetDataGSTR4Return(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            GstDalcExtras objGSTR4Returns = new GstDalcExtras(((obj_GSTApplicatationClass)));
            return objGSTR4Returns.GetDataGSTR4Return(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }
        #endregion
        #region Print_GSTReportR4
        /// <summary>
        /// Fetches print data for a GSTR-4 report. ProcName, StateCode and args_MasterType come
        /// from the caller and are passed unchanged to PrintGSTR4 along with the period and ids.
        /// </summary>
        public DataSet Print_GSTR4Report_DALC_GetDataPrint_GSTReportR4_GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, int args_MasterType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            PrintGSTR4 objPrint_GSTReportR4 = new PrintGSTR4(((obj_GSTApplicatationClass)));
            return objPrint_GSTReportR4.GetDataPrint_GSTReportR4_GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, args_MasterType, ref webexception);
        }
        #endregion
        #region GST Settings
        /// <summary>
        /// Reads application settings from a GstDalcPlaceholder instance. The error holder is named
        /// webex here but is passed by reference like webexception elsewhere.
        /// </summary>
        public DataSet GST_AppSettings_DALC_GetAppSettingsData(ref BrasatiaException.BrasatiaException webex)
        {
            DataSet ds = new DataSet();
            GstDalcPlaceholder objGST_AppSettings = new GstDalcPlaceholder(((obj_GSTApplicatationClass)));
            return objGST_AppSettings.GetAppSettingsData(ref webex);
        }
        /// <summary>
        /// Calls the static Insert on GstDalcPlaceholder with a fresh instance, the same pattern as
        /// the LookupCacheDalc and ReportCacheDalc writes.
        /// </summary>
        public bool GST_AppSettings_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            GstDalcPlaceholder objGST_AppSettings = new GstDalcPlaceholder(((obj_GSTApplicatationClass)));
            return GstDalcPlaceholder.Insert(objGST_AppSettings, objList, ref webexception);
        }
        #endregion

        #region GSTR1
        #region SaleRegisterMaster

        /// <summary>
        /// Reads current-month sale register data from SaleRegister, while the insert below writes
        /// through GST1ASaleRegister; the two calls go to different types.
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetCurrentMonthData_ELDABEX(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return SaleRegister.GetCurrentMonthData(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        public bool SaleRegisterMaster_DALC_InsertSaleRegisterMaster_ELDABEX(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return GST1ASaleRegister.Insert(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// Returns the comparison DataSet as bytes instead of a DataSet. RemotingFormat is set to
        /// Binary before BinaryFormatter runs, so the DataSet writes its binary form rather than
        /// its XML form, and the caller must deserialize with BinaryFormatter to get a DataSet
        /// back. If the callee returns null, setting RemotingFormat throws NullReferenceException.
        /// </summary>
        public byte[] SaleRegisterMaster_DALC_GetDataForComparison(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = GST1ASaleRegister.GetDataForComparison(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            byte[] bytes = null;
            using (MemoryStream mStream = new MemoryStream())
            {

                BinaryFormatter bformatter = new BinaryFormatter();
                ds.RemotingFormat = SerializationFormat.Binary;
                bformatter.Serialize(mStream, ds);
                // ToArray copies the stream's contents, so the bytes stay valid after the using
                // block disposes the stream.
                bytes = mStream.ToArray();
            }
            return bytes;
        }
        /// <summary>
        /// Reads roll-back data from GST1ASaleRegister.GetDataRollBack using the same period keys.
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetDataForRollBack(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST1ASaleRegister.GetDataRollBack(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        /// <summary>
        /// The GSTR-1A existence check goes to GSTR1_AddSaleRegister, not to GST1ASaleRegister like
        /// its neighbours.
        /// </summary>
        public bool SaleRegisterMaster_DALC_CheckIfGSTR1AExists(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return GSTR1_AddSaleRegister.CheckIfGSTR1AExists(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        /// <summary>
        /// Reads a single record by Id through GetDataByDATA.
        /// </summary>
        public DataSet SaleRegisterMaster_DALC_GetDataById(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST1ASaleRegister.GetDataByDATA(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), Id, ref webexception);
        }
        /// <summary>
        /// Checks for pending actions in one month; the Qrty variant below takes Monthid as a
        /// string.
        /// </summary>
        public bool SaleRegisterMaster_DALC_IfPendingActionsFound(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST1ASaleRegister.IfPendingActionsFound(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        /// <summary>
        /// Monthid is a string here and is forwarded as text to IfPendingActionsFoundQrty, so its
        /// content is whatever that method accepts.
        /// </summary>
        public bool SaleRegisterMaster_DALC_IfPendingActionsFoundQrty(long AssesseeId, long PremiseId, int Fyear, string Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST1ASaleRegister.IfPendingActionsFoundQrty(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        public bool SaleRegisterMaster_DALC_IfActionsTakenin1A(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST1ASaleRegister.IfActionsTakenin1A(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        #endregion
        /// <summary>
        /// Reads GSTR-3B question data for one month through a new ReportCacheDalc instance.
        /// </summary>
        public DataSet GST_3B_Ques_DALC_GetCurrMonthData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            ReportCacheDalc objGST_3B_Questions = new ReportCacheDalc(((obj_GSTApplicatationClass)));
            return objGST_3B_Questions.GetCurrMonthData(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        /// <summary>
        /// Calls the static ReportCacheDalc.Insert with a new instance and the deserialized rows.
        /// </summary>
        public bool GST_3B_Ques_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            ReportCacheDalc objGST_3B_Questions = new ReportCacheDalc(((obj_GSTApplicatationClass)));
            return ReportCacheDalc.Insert(objGST_3B_Questions, objList, ref webexception);
        }
        #endregion
        #region GSTR5A
        /// <summary>
        /// Job-work master rows under the GSTR5A region are inserted through
        /// gst_jobworkmaster.Insertgst_jobworkmaster.
        /// </summary>
        public bool gst_jobworkmaster_DALC_Insertgst_jobworkmaster(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(bData);
            return gst_jobworkmaster.Insertgst_jobworkmaster(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        /// <summary>
        /// ITC04FillingPrd is forwarded after Monthid; the _Exist variant below omits it.
        /// </summary>
        public DataSet gst_jobworkmaster_DALC_GetDatagst_jobworkmasterList(long AssesseeId, long PremiseId, int Fyear, int Monthid, int ITC04FillingPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return gst_jobworkmaster.GetDatagst_jobworkmasterList(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ITC04FillingPrd, ref webexception);
        }
        public DataSet gst_jobworkmaster_DALC_GetDatagst_jobworkmasterList_Exist(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return gst_jobworkmaster.GetDatagst_jobworkmasterList_Exist(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        /// <summary>
        /// _type and ITC04FillingPrd are both extra ints passed after Monthid, in that order.
        /// </summary>
        public DataSet gst_jobworkmaster_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int Monthid, int _type, int ITC04FillingPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return gst_jobworkmaster.GetCurrentMonthData(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, _type, ITC04FillingPrd, ref webexception);
        }
        /// <summary>
        /// Reads a summary with the plain period keys; the Remote suffix is also part of the
        /// callee's name.
        /// </summary>
        public DataSet GetDatasummaryRemote(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            return gst_jobworkmaster.GetDatasummaryRemote(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        #endregion
        #region gst_jobwork_to_mfgmaster
        /// <summary>
        /// The parameter is named jobwork_to_mfg instead of bData, but it must still deserialize to
        /// a List&lt;EntityPChild&gt;.
        /// </summary>
        public bool gst_jobwork_to_mfgmaster_DALC_Insertgst_jobwork_to_mfgmaster(byte[] jobwork_to_mfg, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objList = new List<EntityPChild>();
            objList = (List<EntityPChild>)GSTHelper.ByteArrayToObject(jobwork_to_mfg);
            return gst_jobwork_to_mfgmaster.Insertgst_jobwork_to_mfgmaster(new GSTDALC.dalconnobj(obj_GSTApplicatationClass), objList, ref webexception);
        }
        #endregion

        #endregion

    }
}
