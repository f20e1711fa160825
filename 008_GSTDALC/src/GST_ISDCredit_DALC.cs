/*
 * Reads the ISD list rows for an assessee and premise through the stored procedure
 * SP_GSTR_ISD_LIST. Each method loads a dictionary into the shared obj_Dic_DALC field, keyed by
 * procedure name, with alternating parameter names and values in one comma-separated string. It
 * hands that dictionary to the active connection and then commits. On any exception it rolls back,
 * logs the error and still returns the DataSet created at the start.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDAO;
using GSTUtility;
namespace GSTDALC
{
  public partial class GST_ISDCredit_DALC : ItcProcedureDALC
  {
    /// <summary>
    /// Set again at the start of each call, so a value left from an earlier call is never reused.
    /// </summary>
    private Dictionary<string, string> obj_Dic_DALC;

    public GST_ISDCredit_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
    {
    }

    public DataSet GetGSTRISDList(double AsseseeId, double Premiseid, int Fyear, int Monthid,
        ref WebtelException.WebtelException webexception, int ReturnApplicable = 0)
    {
      DataSet dataSet = DataSetUtility.GetDataSet();
      obj_Dic_DALC = Dictionary_DALC.GetAddedDictionary();
      try
      {
        // Only the parameter name changes here: with ReturnApplicable 0 and Monthid 4 the string
        // holds "I_MONTHID,4"; with ReturnApplicable 1 it holds "I_RETURN_APPLICABLE,4", so
        // Monthid fills that slot either way.
        if (ReturnApplicable == 0)
          this.obj_Dic_DALC.Add("SP_GSTR_ISD_LIST", "I_PREMISE_ID," + Premiseid.ToString() + ",I_ASSESSEEID," + AsseseeId.ToString() + ",I_FYEAR," + Fyear.ToString() + ",I_MONTHID," + Monthid.ToString() + ",CUR_ISDLIST");
        else
          this.obj_Dic_DALC.Add("SP_GSTR_ISD_LIST", "I_PREMISE_ID," + Premiseid.ToString() + ",I_ASSESSEEID," + AsseseeId.ToString() + ",I_FYEAR," + Fyear.ToString() + ",I_RETURN_APPLICABLE," + Monthid.ToString() + ",CUR_ISDLIST");
        // Gets the result set and any errors reported through webexception; the commit below runs
        // only if this call does not throw.
        dataSet = this.activeConnection.GetSPData(this.objGSTApplicationClass, this.obj_Dic_DALC, ref webexception);
        this.activeConnection.SetCommit(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
      }
      catch (Exception ex)
      {
        this.activeConnection.SetRollback(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
        this.objEX.WriteELog(this.WebtelError, ExceptionManager.GetException(ex));
      }
      return dataSet;
    }

    /// <summary>
    /// Monthid is a string placed verbatim after I_RETURN_APPLICABLE, so it can carry a text value
    /// rather than a single number.
    /// </summary>
    public DataSet GetGSTRISDListQuarterly(double AsseseeId, double Premiseid, int Fyear, string Monthid,
        ref WebtelException.WebtelException webexception, int ReturnApplicable = 0)
    {
      DataSet dataSet = DataSetUtility.GetDataSet();
      this.obj_Dic_DALC = Dictionary_DALC.GetAddedDictionary();
      try
      {
        this.obj_Dic_DALC.Add("SP_GSTR_ISD_LIST", "I_PREMISE_ID," + Premiseid.ToString() + ",I_ASSESSEEID," + AsseseeId.ToString() + ",I_FYEAR," + Fyear.ToString() + ",I_RETURN_APPLICABLE," + Monthid + ",CUR_ISDLIST");
        dataSet = this.activeConnection.GetSPData(this.objGSTApplicationClass, this.obj_Dic_DALC, ref webexception);
        this.activeConnection.SetCommit(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
      }
      catch (Exception ex)
      {
        this.activeConnection.SetRollback(this.WebtelError, Constants.GST_EXCEPTION_LOGGER);
        this.objEX.WriteELog(this.WebtelError, ExceptionManager.GetException(ex));
      }
      return dataSet;
    }
  }
}
