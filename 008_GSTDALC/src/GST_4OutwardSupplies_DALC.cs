/*
 * Reads outward-supply data for an assessee, premise, financial year and month. Each method
 * replaces the shared SqlCol dictionary and adds one SQL string per result table, built from a
 * ConstantsValues template. It runs them all through a single idmxObjConnection.GetDataSet call
 * and returns the DataSet. On an exception it logs and returns the empty DataSet created at entry
 * instead of rethrowing.
 */
using System.Collections.Generic;
using System.Data;
using System;
using GSTDALC.GST;
namespace GSTDALC
{
    public partial class GST_4OutwardSupplies_DALC : BaseDALC
    {
        /// <summary>
        /// Rebuilt at the start of every method, so only the queries of the current call are sent
        /// to GetDataSet.
        /// </summary>
        Dictionary<string, string> SqlCol;

        public GST_4OutwardSupplies_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        public DataSet GetDataOutwardSupplies(double Assesseeid, double PremiseId, double Fyear, Int16 MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V3000, "Gst_OutwardSupplies", Assesseeid, "ASSESSEEID", PremiseId, "PREMISEID", Fyear, "FYEAR", MonthId, "MONTHID"));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);
            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return dataset;
        }

        public DataSet GetDataOutwardSuppliesAmendment(double Assesseeid, double PremiseId, double Fyear, Int16 MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                // Passes Fyear - 1 as well as Fyear, so Fyear 2018 also supplies 2017. The literal
                // "A" and the APPROVALSTATUS column name go into this query too, while MonthId is
                // given only to the T query below.
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V2001, "Gst_OutwardSupplies", Assesseeid, "ASSESSEEID", PremiseId, "PREMISEID", Fyear, "FYEAR", "A", (Fyear - 1), "APPROVALSTATUS", "MONTHID"));
                SqlCol.Add(ConstantsFunctions.T, String.Format(ConstantsValues.V3001, "Gst_OutwardSupplies", Assesseeid, "ASSESSEEID", PremiseId, "PREMISEID", Fyear, "FYEAR", "MONTHID", MonthId));
                dataset = idmxObjConnection.GetDataSet(CommandType.Text, SqlCol, ref webexception);
                WebtelError.Info(CV.CSSC);
            }
            catch (Exception exception)
            {
                WebtelError.Info(CV.CSEC);
                WebtelError.LogError(Utility.GetStackTrace(exception));
            }
            return dataset;
        }


    }
}
