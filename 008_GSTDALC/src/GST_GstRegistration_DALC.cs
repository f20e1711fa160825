/*
 * Reads registration rows for one assessee and premise. GetDataGST_GstRegistrationList puts a
 * fresh dictionary in the shared param field and passes it, with SPName and an
 * AssesseeId/PremiseId filter, to BuildSqlQuery.SetQuery. It runs DataRequest.GetDataSet and logs
 * the label. Thrown exceptions are logged, and the initial empty DataSet is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using GSTInterface;
using BrasatiaException;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    public partial class GST_GstRegistration_DALC : ReportProcedureDALC
    {
        Dictionary<string, string> param, param1;
        public GST_GstRegistration_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Used to get the database table Data.
        /// </summary>
        /// <returns>The DataSet object got after executing SP and passing exception object by reference.</returns>
        public DataSet GetDataGST_GstRegistrationList(double Assesseeid,double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                // The double ids are handed to StringHelper.Join alongside their names, as in the
                // other report classes.
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", Assesseeid, "PremiseId=", PremiseId));
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", Assesseeid, "PremiseId=", PremiseId));
                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_GstRegistration");
            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_GstRegistration");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }
    }
}
