/*
 * Runs one stored procedure for an assessee, premise, financial year and month, and returns its
 * DataSet. If an exception is thrown, it logs and shows the error and returns the empty DataSet it
 * started with.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using GSTEntity;

namespace GSTDALC
{
    public partial class GST_ReclaimITCReverseCompute_DALC : BaseDALC
    {

        Dictionary<string, string> Param;

        public GST_ReclaimITCReverseCompute_DALC(GSTApplicatationClass obj_GSTApplicatationClass) :
            base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetReclaimITCReverseCompute(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            // The dictionary is rebuilt on every call so no entry from an earlier call is added
            // again.
            Param = new Dictionary<string, string>();
            try
            {
                // The value is one comma-joined string with the procedure name first, then the
                // arguments in order, e.g. ids 5 and 7, year 2018, month 4 end in ",5,7,2018,4".
                Param.Add(preInitSP, "USP_RECLAIM_ITC_REV_COMPUTATION," + AssesseeId + "," + PremiseId + "," + Fyear + "," + MonthId);

                dsData = ExecuteDataset(Param, ref webexception);

                base.Logging(BrasatiaError, SUBMETHOD_NAME3);

            }
            catch (Exception ex)
            {
                base.Logging(BrasatiaError, SUBMETHOD_NAME5);
                base.ShowErrorMessage(BrasatiaError, ex.Message);
            }
            return dsData;
        }
    }
}
