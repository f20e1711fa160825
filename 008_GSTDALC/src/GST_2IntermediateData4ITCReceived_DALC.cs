/*
 * Fetches the intermediate 2B data used for received ITC for one year and month as a DataSet.
 * GetData builds a single "@na" string whose ending depends on the registered application data
 * type. It passes that string to the inherited getparameters and logs exceptions instead of
 * throwing them.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_2IntermediateData4ITCReceived_DALC : BaseDALC
    {
        private Dictionary<string, string> dctparemeter;

        public GST_2IntermediateData4ITCReceived_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetData(int MonthId, int Fyear,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsResult = new DataSet ();
            dctparemeter = new Dictionary<string, string>();

            try
            {
                if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 1)
                {
                    // For Fyear 1 and MonthId 4 this gives
                    // "#USP_GSTR2B4ITCReceived@@by1@nameGSTR2B@pro4@swd"; demo mode keeps the same
                    // procedure name and changes only the final marker to "@swdDemoData1".
                    dctparemeter.Add("@na", "#USP_GSTR2B4ITCReceived@@by" + Fyear + "@nameGSTR2B@pro" + MonthId + "@swd");
                }
                else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 2)
                {
                    dctparemeter.Add("@na", "#USP_GSTR2B4ITCReceived@@by" + Fyear + "@nameGSTR2B@pro" + MonthId + "@swdDemoData1");
                }
                dsResult = getparameters(dctparemeter, ref webexception);
                LogDALC.CreateAuditTrail(BrasatiaError, "START");
            }
            catch (Exception ex)
            {
                LogDALC.CreateAuditTrail(BrasatiaError, "ERROR");
                LogDALC.DumpError(BrasatiaError , LogDALC.returnErrorString(ex));
            }
            return dsResult;
        }
    }
}
