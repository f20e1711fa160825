/*
 * Reads and deletes primary authorised signatory rows. Both reads put the name of the query to run
 * under @p_queryname in a parameter dictionary and pass it to QuerySelect.FillDataset. The delete
 * builds SQL text with utility.bindsql and runs it through StatementExecutor.Execute. Every method
 * catches exceptions, logs them, and returns its starting result instead of throwing.
 */
using GSTEntity;
using GSTUtility;

using BrasatiaException;
using System;
using System.Data;

using System.Data.SqlTypes;
using System.Collections.Generic;


using System.Data.OleDb;


namespace GSTDALC
{
    public partial class GST_PrimaryAuthorisedSignatory_DALC : BaseDALC
    {
        private Dictionary<string, string> LstQuery;
        private Dictionary<string, string> LstQueryById;

        public GST_PrimaryAuthorisedSignatory_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetDataGST_PrimaryAuthorisedSignatoryList(ref BrasatiaException.BrasatiaException webexception)
        {
            // This empty DataSet is what the caller gets back if the fill throws before assigning
            // a result.
            DataSet ds = new DataSet();
            // A new dictionary is created on each call, so parameters from an earlier call are not
            // sent again.
            LstQuery = new Dictionary<string, string>();
            try
            {
                utility.SetParameter(LstQuery, "@p_queryname", "forGetDataGST_PrimaryAuthorisedSignatoryList");
                ds = QuerySelect.FillDataset(this, LstQuery, ref webexception);
                utility.logerror(BrasatiaError, "Get Record Deatil Success-Forget Record");
            }
            catch (Exception ex)
            {
                utility.logerror(BrasatiaError, "Get Record Deatil Got Exception-getEmployeeType");
                FailureLog.log(BrasatiaError, FailureLog.getexceptionstring(ex));
            }
            return ds;
        }
        public DataSet GetDataGST_PrimaryAuthorisedSignatoryById(double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LstQueryById = new Dictionary<string, string>();
            try
            {
                utility.SetParameter(LstQueryById, "@p_queryname", "forGetDataGST_PrimaryAuthorisedSignatoryById");
                // The id is turned into text by string concatenation, so an id of 42 is sent as
                // "42" under @p_VKey.
                utility.SetParameter(LstQueryById, "@p_VKey", "" + prmId + "");
                ds = QuerySelect.FillDataset(this, LstQueryById, ref webexception);
                utility.logerror(BrasatiaError, "Get Record Deatil Success-Forget Record");
            }
            catch (Exception ex)
            {
                utility.logerror(BrasatiaError, "Get Record Deatil Got Exception-getEmployeeType");
                FailureLog.log(BrasatiaError, FailureLog.getexceptionstring(ex));
            }
            return ds;
        }
        public Boolean Delete_GSTPrimaryAuthorisedSignatoryByAsseseeIdPremiseId(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool res = false;
            string SQLStr = "";
            try
            {
                // The two ids are combined with literal SQL fragments into one statement that
                // removes the rows matching both AssesseeId and PremiseId.
                SQLStr = utility.bindsql("delete gstprimaryauthorisedsignatory where AssesseeId=", Assesseeid, " and PremiseId= ", PremiseId);
                res = StatementExecutor.Execute(this, SQLStr, ref webexception);
                utility.logerror(BrasatiaError, "Get Record Deatil Success-Forget Record");
            }
            catch (Exception ex)
            {
                // Reset here because an exception from the success log call, raised after Execute
                // returned true, would otherwise still report success.
                res = false;
                utility.logerror(BrasatiaError, "Get Record Deatil Got Exception-getEmployeeType");
                FailureLog.log(BrasatiaError, FailureLog.getexceptionstring(ex));
            }

            return res;


        }


    }
}
