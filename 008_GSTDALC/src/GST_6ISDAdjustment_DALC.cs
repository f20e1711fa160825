/*
 * Runs one query for an assessee, premise, financial year and month and returns it as a DataSet.
 * GetCurrentMonthData resets the shared SqlCol dictionary, adds the query under TBL built from the
 * V4004 template, passes it to idmxObjConnection.GetDataSet and logs the outcome. An exception is
 * logged and the empty DataSet is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC.GST;
namespace GSTDALC
{
    public partial class GST_6ISDAdjustment_DALC : BaseDALC
    {
        Dictionary<string, string> SqlCol;

        public GST_6ISDAdjustment_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet dataset = new DataSet();
            SqlCol = new Dictionary<string, string>();
            try
            {
                SqlCol.Add(ConstantsFunctions.TBL, String.Format(ConstantsValues.V4004, ConstantsValues.V3258, AssesseeId, ConstantsValues.V2959, PremiseId, ConstantsValues.V3229, Fyear, ConstantsValues.V3231, MonthId));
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
