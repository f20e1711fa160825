/*
 * Fetches the received TCS credit rows for one assessee, premise, year and month as a DataSet,
 * either as a plain request or as a compare request. Both methods put one "@na" entry in a
 * dictionary, pass it with the caller's webexception to the inherited getparameters, then write an
 * audit entry. Exceptions are logged rather than thrown, so the caller gets the DataSet, left
 * empty if the call failed before assignment.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_2ATCSCreditReceived_DALC : BaseDALC
    {
        /// <summary>
        /// Replaced with a fresh dictionary on each call, so no entry from an earlier request is
        /// sent again.
        /// </summary>
        private Dictionary<string, string> dctparemeter;

        public GST_2ATCSCreditReceived_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetGSTR2ATCSCreditData(double AssesseeId, double PremiseId, int Fyear, int MonthId,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsResult = new DataSet ();
            dctparemeter = new Dictionary<string, string>();

            try
            {
                dctparemeter.Add("@na", "#USP_GSTR2ATCSCreditReceived@@total" + AssesseeId + "@ej" + PremiseId + "@ent" + Fyear + "@pro" + MonthId);
                dsResult = getparameters ( dctparemeter ,ref webexception);
                
                LogDALC.CreateAuditTrail(BrasatiaError, "START");
            }
            catch (Exception ex)
            {
                LogDALC.CreateAuditTrail(BrasatiaError, "ERROR");
                LogDALC.DumpError(BrasatiaError , LogDALC.returnErrorString(ex));
            }        
            return dsResult;
        }


        public DataSet GetGSTR2ATCSCreditDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsResult = new DataSet ();
            dctparemeter = new Dictionary<string, string>();
            try
            {
            dctparemeter.Add("@na", "#USP_GSTR2ATCSCreditReceived@@total" + AssesseeId + "@ej" + PremiseId + "@ent" + Fyear + "@pro" + MonthId + "@swd1");
            dsResult = getparameters ( dctparemeter ,ref webexception);
                
                LogDALC.CreateAuditTrail(BrasatiaError, "START");
            }
            catch (Exception ex)
            {
                LogDALC.CreateAuditTrail(BrasatiaError, "ERROR");
                LogDALC.DumpError(BrasatiaError , LogDALC.returnErrorString(ex ));
            }
        
            return dsResult;
        }
    }
}
