/*
 * Supplies the data for a party-wise report. It sends an assessee, premise and financial-year
 * filter under the "GetGSTRData" key of the base parameter dictionary and returns what OBJWEBTEL
 * gives back. A caught exception is traced and saved on WebtelError, and the DataSet returned is
 * then empty.
 */
using System;
using System.Data;
using System.Collections.Generic;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_PartyWiseReport_DALC : StatementDALC
    {

        Dictionary<string, string> htParam;
        /// <summary>The table its conditions read: its entity's (the server builds it as a subclass of another name).</summary>
        protected internal override string TableName { get { return "Gst_PartyWiseReport"; } }
        /* Constructor Function */
        public GST_PartyWiseReport_DALC(GSTApplicatationClass obj_GSTApplicatationClass) :
            base(obj_GSTApplicatationClass)
        { }



        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, Int32 Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            try
            {
                #region "Assignment to Variables"
                // No month term is added, so despite the method name the whole year's rows for the
                // assessee and premise come back. For example, ids 3 and 5 with year 1 give
                // fk_assesseeid =3 and fk_premiseid =5 and FinanacialYear =1.
                htParam.Add("GetGSTRData", " fk_assesseeid =" + AssesseeId + " and fk_premiseid =" + PremiseId +
                    " and FinanacialYear =" + Fyear);
                #endregion
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_PartyWiseReport_DALC Bussiness");
            }

            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_PartyWiseReport_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }

            return ds;
        }
    }
}
