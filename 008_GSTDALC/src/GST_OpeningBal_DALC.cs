/*
 * Fetches opening-balance rows for a single assessee, premise, financial year and month. The
 * filter text goes under the "GetOpeningBal" key of the base parameter dictionary, and OBJWEBTEL
 * runs it. A caught exception is traced and saved on WebtelError and leaves the returned DataSet
 * empty.
 */
using System;
using System.Data;
using System.Collections.Generic;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_OpeningBal_DALC : StatementDALC
    {

        Dictionary<string, string> htParam;
        /* Constructor Function */
        public GST_OpeningBal_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        { }

        public DataSet GetOpeningBal(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            try
            {
                #region "Assignment to Variables"
                // Numbers are concatenated directly, so AssesseeId 3 and MonthId 4 produce
                // fk_assesseeid =3 at the start and MonthId =4 at the end.
                htParam.Add("GetOpeningBal", " fk_assesseeid =" + AssesseeId + " and fk_premiseid =" + PremiseId +
                    " and FinanacialYear =" + Fyear + " and MonthId =" + MonthId);
                #endregion
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_OpeningBal_DALC Bussiness");
            }

            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_OpeningBal_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }

            return ds;
        }


    }
}
