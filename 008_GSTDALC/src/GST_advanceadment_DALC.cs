/*
 * Fetches the current-month advance data for one assessee, premise, financial year and month
 * through the inherited SelectRecords, logging any exception and returning the empty starting
 * DataSet in that case.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity.SalesRegTransaction;
using GSTDALC.CommonValidation;
namespace GSTDALC
{
    public partial class GST_advanceadment_DALC : BaseDALC
    {
        Dictionary<string, string> hshInput = null;
        public GST_advanceadment_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            hshInput = new Dictionary<string, string>();

            try
            {
                // This request uses a different dictionary key from the "URL" key in the other
                // classes, so callers must read the result under this same key.
                hshInput.Add("方法", "BillingManagement.GetCurrentMonthAdvanceData" + AssesseeId + "PremiseId[V]" + PremiseId + " Fyear[V] " + Fyear + " MonthId[V] " + MonthId);

                ds = SelectRecords(hshInput, ref webexception);

                BrasatiaError.WriteEventLog("BLL End " + FUNCTION_NAME);
            }
            catch (Exception ex)
            {
                BrasatiaError.WriteEventLog("DAL: " + FUNCTION_NAME);
                
                BrasatiaError.WriteErrorLog(ApplicationLogging.ConvertExceptionToString(ex));
            }
            return ds;
        }

    }
}
