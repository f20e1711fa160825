/*
 * Reads auditor master rows through the base select. It returns either all of them or those for
 * one assessee, premise, financial year and form type. Each call replaces the logTable field with
 * a fresh hashDefault dictionary, and errors are logged and leave an empty DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;
using GSTUtility;

namespace GSTDALC
{
    public partial class GST_AuditorMaster_DALC : BaseDALC
    {
        Dictionary<string, string> logTable;
        public GST_AuditorMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {


        }
        public DataSet GetData(ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                // Only the TYPE entry is set, so this method adds no filter.
                hashReplaceOrAdd(logTable, "TYPE", "SELECT=");


                obj_DataSet = select(logTable, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return obj_DataSet;
        }

        /// <summary>
        /// The FormType argument is cast to int, so the FORMTYPE column is matched against the enum
        /// member's underlying number rather than its name. All four values are written in as bare
        /// numbers, so the clause needs no quoting.
        /// </summary>
        public DataSet GetPremiseAuditorData(Int64 AssesseeId, Int64 PremiseId,int Fyear, FormType objFormType, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                hashReplaceOrAdd(logTable, "TYPE", "SELECT=");
                hashReplaceOrAdd(logTable, "WHERE", string.Format(@" WHERE ASSESSEEID ={0} 
                                        AND PREMISEID ={1} AND FINYEAR ={2} AND FORMTYPE ={3}", AssesseeId, PremiseId,Fyear, (int)objFormType));


                obj_DataSet = select(logTable, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return obj_DataSet;
        }
    }
}
