/*
 * Fetches ITC sharing data and the primary party list with one connection call that carries two
 * stored-procedure requests in a single dictionary. Both requests get the same assessee, premise,
 * year and month values and share one commit or rollback.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDAO;
using GSTUtility;
namespace GSTDALC
{
  public partial class GST_ITCShareMaster_DALC : ItcProcedureDALC
  {
    private Dictionary<string, string> obj_Dic_DALC;

    public GST_ITCShareMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
    {
    }

    public DataSet GetITCPartyList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
    {
      DataSet dataSet = DataSetUtility.GetDataSet();
      this.obj_Dic_DALC = Dictionary_DALC.GetAddedDictionary();
      try
      {
        // This entry sends the month as I_MONTH with no trailing token, while the next entry sends
        // it as I_MONTHID and ends with CUR_PRIMARY_PARTY.
        this.obj_Dic_DALC.Add("SP_GST_ITC_SHARING", "I_ASSESSEEID," + AssesseeId.ToString() + ",I_PREMISE_ID," + PremiseId.ToString() + ",I_FYEAR," + Fyear.ToString() + ",I_MONTH," + MonthId.ToString());
        this.obj_Dic_DALC.Add("SP_GST_ITC_PRIMARY_PARTY", "I_ASSESSEEID," + AssesseeId.ToString() + ",I_PREMISE_ID," + PremiseId.ToString() + ",I_FYEAR," + Fyear.ToString() + ",I_MONTHID," + MonthId.ToString() + ",CUR_PRIMARY_PARTY");
        // Both dictionary entries go in one call, so one returned DataSet holds the output of both
        // procedures.
        dataSet = this.activeConnection.GetSPData(this.objGSTApplicationClass, this.obj_Dic_DALC, ref webexception);
        this.activeConnection.SetCommit(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
      }
      catch (Exception ex)
      {
        this.activeConnection.SetRollback(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
        // A failure in either procedure rolls back and logs for the whole call.
        this.objEX.WriteELog(this.WebtelError, ExceptionManager.GetException(ex));
      }
      return dataSet;
    }
  }
}
