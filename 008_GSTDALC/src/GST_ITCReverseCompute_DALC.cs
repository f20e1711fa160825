/*
 * Runs SP_COMPUTE_ITC_REVERSAL for one assessee, premise, financial year and month and returns
 * what the procedure yields. The call is committed when it succeeds; on an exception the
 * connection is rolled back and the error logged.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDAO;
using GSTUtility;
namespace GSTDALC
{
  public partial class GST_ITCReverseCompute_DALC : ItcProcedureDALC
  {
    private Dictionary<string, string> obj_Dic_DALC;

    public GST_ITCReverseCompute_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
    {
    }

    public DataSet GetITCReverseCompute(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
    {
      DataSet dataSet = DataSetUtility.GetDataSet();
      this.obj_Dic_DALC = Dictionary_DALC.GetAddedDictionary();
      try
      {
        // The month is passed as I_MONTH, not I_MONTHID, so renaming it to match other calls would
        // change what the procedure receives.
        this.obj_Dic_DALC.Add("SP_COMPUTE_ITC_REVERSAL", "I_ASSESSEEID," + AssesseeId.ToString() + ",I_PREMISE_ID," + PremiseId.ToString() + ",I_FYEAR," + Fyear.ToString() + ",I_MONTH," + MonthId.ToString());
        dataSet = this.activeConnection.GetSPData(this.objGSTApplicationClass, this.obj_Dic_DALC, ref webexception);
        this.activeConnection.SetCommit(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
      }
      catch (Exception ex)
      {
        this.activeConnection.SetRollback(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
        this.objEX.WriteELog(this.WebtelError, ExceptionManager.GetException(ex));
      }
      // If GetSPData threw, this is still the DataSet from the first line.
      return dataSet;
    }
  }
}
