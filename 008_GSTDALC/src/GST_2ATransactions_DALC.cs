/*
 * Reads 2A transactions for one assessee, premise, year and month, filtered by return type and
 * module, as a DataSet. Get2ATransData picks the procedure from the registered application data
 * type and packs all arguments into one "@na" string. It passes that string to the inherited
 * getparameters and then writes an audit entry. Exceptions are logged and not rethrown.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_2ATransactions_DALC: BaseDALC 
    {
        private Dictionary<string , string>  dctparemeter;

        public GST_2ATransactions_DALC(GSTApplicatationClass obj_GSTApplicatationClass):base (obj_GSTApplicatationClass)
        {            
        }              
    
        public DataSet Get2ATransData(Double AssesseeId, Double PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsResult = new DataSet ();
            dctparemeter = new Dictionary<string, string>();

            try
            {                    
            	// Every month sends the "@pro" month segment, as the 2B request does; demo data
            	// mode calls the demo variant of the procedure.
	                if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 1)
	                {
	                    dctparemeter.Add("@na", "#USPGET2ATransaction@@total" + AssesseeId + "@ej" + PremiseId + "@ent" + Fyear + "@pro" + MonthId + "@name" + (int)obj_ReturnType + "@fg" + (int)obj_ReturnModule + "@sau");
	                }
	                else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 2)
	                {
	                    dctparemeter.Add("@na", "#USPGET2ATransactionDemoNew@@total" + AssesseeId + "@ej" + PremiseId + "@ent" + Fyear + "@pro" + MonthId + "@name" + (int)obj_ReturnType + "@fg" + (int)obj_ReturnModule + "@sau");
	                }
                    // A data type other than 1 or 2 adds no entry, so getparameters then receives
                    // an empty dictionary.
                    dsResult = getparameters (dctparemeter, ref webexception);                   
                    
                 
                    LogDALC.CreateAuditTrail(BrasatiaError, "START");
                                
            }
            catch (Exception ex)
            {
                LogDALC.CreateAuditTrail(BrasatiaError, "ERROR");
                LogDALC.DumpError(BrasatiaError,  LogDALC.returnErrorString(ex ));
            }
            // Empty DataSet if an exception was caught before getparameters returned.
            return dsResult;
        }

       
    }
}
