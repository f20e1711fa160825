/*
 * Fetches TDS deposit records for one assessee, premise, financial year and month through the
 * entity layer. Each public method builds a new query dictionary holding a query string and hands
 * it to objGSTEntityClass.GetDataSetFromTable. It then logs success. On an exception it writes the
 * message to both logs and returns the DataSet it holds, which is still the empty one made at the
 * start if the fetch itself threw.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;
using BrasatiaException;

namespace GSTDALC
{
    /// <summary>
    /// The GST_TDSDeposit_DALC Data Access layer class responsible for all Database related events
    /// </summary>
    public partial class GST_TDSDeposit_DALC : BaseDALC
    {
        /// <summary>
        /// Replaced by a new dictionary at the start of each call, so keys from an earlier query
        /// never reach the next fetch.
        /// </summary>
        Dictionary<string, string> GST_TDSDeposit_Att_Value;
        public GST_TDSDeposit_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// Id is sent twice, named InvoiceId in one query string and deposittrnno in the other,
        /// while webexception is only passed on to the entity layer.
        /// </summary>
        public DataSet GetDataGST_TDSDepositById(int Fyear, int MonthId, double Assesseeid, double PremiseId, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objAllDataSet = new DataSet();
            GST_TDSDeposit_Att_Value = new Dictionary<string, string>();
            try
            {
                // Numbers are joined in their default string form, so Assesseeid 12, PremiseId 3,
                // Fyear 5, MonthId 4 and Id 7 give
                // GST_TDSDepositById?AsseId=12&PremId=3&Fyear=5&MonthId=4&InvoiceId=7.
                GST_TDSDeposit_Att_Value[PARAMETER_SP_NAME] = "GST_TDSDepositById?AsseId=" + Assesseeid + "&PremId=" + PremiseId + "&Fyear=" + Fyear + "&MonthId=" + MonthId + "&InvoiceId=" + Id + "";
                
                // The same values are stored again under APP_URLList.SP_NAME with the Id named
                // deposittrnno. Both entries go on to the fetch unless the two keys are equal, in
                // which case this one replaces the entry above.
                GST_TDSDeposit_Att_Value[APP_URLList.SP_NAME] = "GST_TDSDepositById?AsseId=" + Assesseeid + "&PremId=" + PremiseId + "&Fyear=" + Fyear + "&MonthId=" + MonthId + "&deposittrnno=" + Id + "";
                objAllDataSet = objGSTEntityClass.GetDataSetFromTable(this, GST_TDSDeposit_Att_Value, ref webexception);
                objLogFile.Log(ClassName, Constant.Successfull);
            }

            catch (Exception ex)
            {
                objLogFile.LogError(ClassName, ex.Message);
                objWebGSTBALLog.WebGSTBALLog(ex);
            }
            return objAllDataSet;
        }
        /// <summary>
        /// Same flow as the by-Id fetch, with no Id in the query, so it filters only by assessee,
        /// premise, year and month.
        /// </summary>
        public DataSet GetDataGST_TDSDepositList(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objAllDataSet = new DataSet();
            GST_TDSDeposit_Att_Value = new Dictionary<string, string>();
            try
            {
                GST_TDSDeposit_Att_Value[PARAMETER_SP_NAME] = "GST_TDSDepositList?AsseId=" + Assesseeid + "&PremId=" + PremiseId + "&Fyear=" + Fyear + "&MonthId=" + MonthId + "";
                
                GST_TDSDeposit_Att_Value[APP_URLList.SP_NAME] = "GST_TDSDepositList?AsseId=" + Assesseeid + "&PremId=" + PremiseId + "&Fyear=" + Fyear + "&MonthId=" + MonthId + "";
                objAllDataSet = objGSTEntityClass.GetDataSetFromTable(this, GST_TDSDeposit_Att_Value, ref webexception);
                objLogFile.Log(ClassName, Constant.Successfull);
            }

            catch (Exception ex)
            {
                objLogFile.LogError(ClassName, ex.Message);
                objWebGSTBALLog.WebGSTBALLog(ex);
            }
            return objAllDataSet;
        }
    }
}
