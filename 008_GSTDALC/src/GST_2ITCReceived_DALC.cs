/*
 * Requests two result sets for one period as a DataSet: a form-wise 2B transaction query under
 * "@na" and a mismatch query under "@nagt". GetData derives a period string from the year and
 * month and embeds it between two procedure names in each entry. It then calls the inherited
 * getparameters.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_2ITCReceived_DALC : BaseDALC
    {
        private Dictionary<string, string> dctparemeter;

        public GST_2ITCReceived_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetData(int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsResult = new DataSet();
            // This call sits before the try block, so an exception from GetPeriodicity reaches the
            // caller unlogged; its argument order is Fyear then MonthId, the reverse of GetData's.
            string table = GetPeriodicity(Fyear, MonthId);
            dctparemeter = new Dictionary<string, string>();

            try
            {
                dctparemeter.Add("@na", "#USP_GSTR2BTransactionFormAll_A@" + table + "@#USP_GSTR2BTransactionFormAll_A_1@");
                dctparemeter.Add("@nagt", "#USPGSTR2BMismatch_All@" + table + "@#USPGSTR2BMismatch_Align_Data_Count2B_All@");

                dsResult = getparameters(dctparemeter, ref webexception);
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
