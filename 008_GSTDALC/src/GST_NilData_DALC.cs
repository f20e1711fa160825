/*
 * Reads nil-data rows for one assessee, premise and financial year, either for a single month or
 * for a range of months. Each method adds a condition fragment to the base parameter dictionary
 * and returns OBJWEBTEL's result directly. Unlike the neighbouring classes there is no try/catch,
 * so exceptions from GetParameters or OBJWEBTEL reach the caller.
 */
using System;
using System.Data;
using System.Collections.Generic;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_NilData_DALC : BaseDALC
    {

        Dictionary<string, string> htParam;
        /* Constructor Function */
        public GST_NilData_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to select the value for the particular details while saving the nil data
        /// </summary>
        public DataSet GetCurrentMonthData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            #region "Assignment to Variables"
            // The fragment is keyed by the method's own name. For ids 3 and 5, year 1 and month 4
            // it reads fk_assesseeid =3 and fk_premiseid =5 and FinanacialYear =1 and MonthId =4.
            htParam.Add("GetCurrentMonthData", " fk_assesseeid =" + AssesseeId + " and fk_premiseid =" + PremiseId +
                " and FinanacialYear =" + Fyear + " and MonthId =" + MonthId);
            #endregion
            return OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);
        }
        
        public DataSet GetNilDataForGSTR1Report(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, Int32 MonthIdL, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            #region "Assignment to Variables"
            // Both bounds are inclusive, so MonthId 4 and MonthIdL 6 select months 4, 5 and 6.
            htParam.Add("GetNilDataForGSTR1Report", " fk_assesseeid =" + AssesseeId + " and fk_premiseid =" + PremiseId +
                " and FinanacialYear =" + Fyear + " and MonthId >=" + MonthId + " and MonthId <=" + MonthIdL);
            #endregion
            return OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);
        }
    }
}
