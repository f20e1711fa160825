/*
 * Reads reclaim data for one assessee, premise, financial year and month by calling SP_GET_RECLAIM
 * through the active connection. The request dictionary, commit, rollback and logging follow the
 * same pattern as the other ITC data classes.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDAO;
using GSTUtility;
namespace GSTDALC
{
  public partial class GST_ITCReversalReclaimR2_DALC : ItcProcedureDALC
  {
    private Dictionary<string, string> obj_Dic_DALC;

    public GST_ITCReversalReclaimR2_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
    {
    }

    public DataSet GetData(long AssesseeId, long PremiseId, int MonthId, int Fyear, ref WebtelException.WebtelException webexception)
    {
      DataSet dataSet = DataSetUtility.GetDataSet();
      string monthsForAFinancialYear = UtilityGST.GetMonthsForAFinancialYear(Fyear, MonthId);
      this.obj_Dic_DALC = Dictionary_DALC.GetAddedDictionary();
      try
      {
        // Unlike the ISD list request, this string ends on the month value with no trailing token,
        // e.g. "I_ASSESSEEID,7,I_PREMISE_ID,3,I_FYEAR,2,I_MONTHID,5".
        this.obj_Dic_DALC.Add("SP_GET_RECLAIM", "I_ASSESSEEID," + AssesseeId.ToString() + ",I_PREMISE_ID," + PremiseId.ToString() + ",I_FYEAR," + Fyear.ToString() + ",I_MONTHID," + MonthId.ToString());
        dataSet = this.activeConnection.GetSPData(this.objGSTApplicationClass, this.obj_Dic_DALC, ref webexception);
        this.activeConnection.SetCommit(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
      }
      catch (Exception ex)
      {
        this.activeConnection.SetRollback(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
        // The exception is logged, not rethrown, so callers get the DataSet created at the start.
        this.objEX.WriteELog(this.WebtelError, ExceptionManager.GetException(ex));
      }
      return dataSet;
    }
  }
}
