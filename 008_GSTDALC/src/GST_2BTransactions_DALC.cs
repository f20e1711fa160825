/*
 * Reads 2B transactions for one assessee, premise, year and month, filtered by return type and
 * module, and returns them as a DataSet. Get2BTransData follows the same pattern as the 2A
 * request. The application data type chooses the normal or demo procedure, and all arguments go
 * into one "@na" string for the inherited getparameters. Caught exceptions are logged to LogDALC
 * instead of being thrown.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_2BTransactions_DALC: BaseDALC 
    {
        private Dictionary<string , string>  dctparemeter;

        public GST_2BTransactions_DALC(GSTApplicatationClass obj_GSTApplicatationClass):base (obj_GSTApplicatationClass)
        {            
        }
       

        public DataSet Get2BTransData(Double AssesseeId, Double PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsResult = new DataSet ();
            dctparemeter = new Dictionary<string, string>();

            try
            {
                    // Value 1 selects the normal procedure and 2 the demo one; both strings carry
                    // identical segments, so only the name before "@@" differs.
                    if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 1)
                    {
                    dctparemeter.Add("@na", "#USPGET2BTransaction@@total" + AssesseeId + "@ej" + PremiseId + "@ent" + Fyear + "@pro" + MonthId + "@name" + (int)obj_ReturnType + "@fg" + (int)obj_ReturnModule + "@sau");
                    }
                    else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 2)
                    {
                    dctparemeter.Add("@na", "#USPGET2BTransactionDemo@@total" + AssesseeId + "@ej" + PremiseId + "@ent" + Fyear + "@pro" + MonthId + "@name" + (int)obj_ReturnType + "@fg" + (int)obj_ReturnModule + "@sau");
                    }
                    dsResult = getparameters (dctparemeter, ref webexception);
                    // This audit entry is written only after getparameters returns without
                    // throwing.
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
